Imports System.Xml.XPath
Imports System.Data.SqlClient

Module mdlConfig
    Public Function RestoreConfig(ByVal strApplicationFolderName As String) As Boolean
        Dim blnSuccessful As Boolean = True
        Dim strSettingsFileName As String = ""
        Dim strConnectionString As String = ""
        Try
            strSettingsFileName = System.Environment.GetFolderPath _
            (System.Environment.SpecialFolder.LocalApplicationData) & _
            "\" & strApplicationFolderName & "\" & _
            System.IO.Path.GetFileName(System.Reflection.Assembly.GetExecutingAssembly.Location & ".config")
            If System.IO.File.Exists(strSettingsFileName) = True Then
                System.IO.File.Copy(strSettingsFileName, Application.StartupPath & "\" & System.IO.Path.GetFileName(strSettingsFileName), True)
                strConnectionString = GetNodeValueFromXML("configuration/appSettings", strSettingsFileName)
            End If
            If strConnectionString.Length = 0 OrElse Not ConnectToDatabase(strConnectionString) Then
                blnSuccessful = False
            Else
                gConnectionString = strConnectionString
            End If
        Catch ex As Exception
            blnSuccessful = False
            clsDbxLoggingError.Insert(Now, ex.Message, "RestoreConfig", g_strMachine)
        End Try
        Return blnSuccessful
    End Function

    Public Sub BackUpConfig(ByVal strFolderName As String)
        Dim strConfigFileName As String = System.Reflection.Assembly.GetExecutingAssembly.Location & ".config"
        Dim strBackupConfigPath As String = System.Environment.GetFolderPath _
(System.Environment.SpecialFolder.LocalApplicationData) & _
"\" & strFolderName
        Try
            If Not System.IO.Directory.Exists(strBackupConfigPath) Then
                System.IO.Directory.CreateDirectory(strBackupConfigPath)
            End If
            If System.IO.File.Exists(strConfigFileName) = True Then
                System.IO.File.Copy(strConfigFileName, strBackupConfigPath & "\" & System.IO.Path.GetFileName(strConfigFileName), True)
            End If
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "BackUpConfig", g_strMachine)
        End Try
    End Sub

    Public Function GetNodeValueFromXML(ByVal strNode As String, _
                                        ByVal strXMLPath As String)
        Dim strValue As String = ""
        Dim XPathDocument As New XPathDocument(strXMLPath)
        Dim XPathNavigator As XPathNavigator
        Dim XPathNodeIterator As XPathNodeIterator

        XPathNavigator = XPathDocument.CreateNavigator()
        XPathNodeIterator = XPathNavigator.Select(strNode)

        Do While XPathNodeIterator.MoveNext()
            Dim _xpnavNodeIter As XPathNavigator
            Dim _xpniterChildNodes As XPathNodeIterator

            _xpnavNodeIter = XPathNodeIterator.Current
            _xpniterChildNodes = _xpnavNodeIter.SelectDescendants _
                (XPathNodeType.Element, False)

            Do While _xpniterChildNodes.MoveNext()
                With _xpniterChildNodes.Current
                    If .GetAttribute("key", "").Equals("ConnectionString") Then
                        strValue = .GetAttribute("value", "")
                        Exit Do
                    End If
                End With

            Loop

        Loop

        Return strValue
    End Function

    Public Function ConnectToDatabase(ByVal strConnectionString As String) As Boolean
        Dim cnConnection As SqlConnection = Nothing
        Try
            cnConnection = New SqlConnection(strConnectionString)
            cnConnection.Open()
        Catch ex As Exception
            MessageBox.Show("ConnectToDatabase - " & ex.Message)
            Return False
        Finally
            If cnConnection IsNot Nothing Then cnConnection.Close()
        End Try

        Return True
    End Function

End Module
