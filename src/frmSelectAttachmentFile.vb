' Lets the user pick one or more files, copies each into a folder nested by identifier and task
' number under the configured attachment root, and records each copy against the task given to the
' constructor. Browse opens a multi-select dialog and passes the chosen paths to AttachFiles.
' AttachFiles builds the folders, renames files whose names clash and then closes the form. Cancel
' closes the form without attaching anything.
Imports CyrofenInventoryBusinessFramework
Imports System.IO

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Public Class frmSelectAttachmentFile
    ''' <summary>
    ''' Set once in the constructor; used both to look up the folder names and to record each
    ''' attachment.
    ''' </summary>
    Private m_guidTaskID As Guid
    Private m_strSourceFile As String
    Public Sub New(ByVal guidTaskID As Guid)

        ' This call is required by the designer.
        InitializeComponent()
        m_guidTaskID = guidTaskID
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        Dim arrFileNames() As String

        OpenFileDialog1.Title = "Open File Dialog"
        OpenFileDialog1.Filter = "All files (*.*)|*.*|All files (*.*)|*.*"
        ' Index 2 selects the second filter entry, which matches all files just like the first.
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            arrFileNames = OpenFileDialog1.FileNames
            AttachFiles(arrFileNames)
        End If
    End Sub
    Private Sub AttachFiles(ByVal arrFileNames() As String)
        Dim strFolder As String
        Dim strSubFolder As String
        Dim strFileName As String
        Dim strIdentifier As String = ""
        Dim strTaskNumber As String = ""
        Dim strExtension As String
        Dim strBaseName As String
        Dim i As Integer
        Dim j As Integer

        Try
            If arrFileNames.Length > 0 Then
                ' The task number and strIdentifier name the two folder levels created below the
                ' root.
                strTaskNumber = clsDbiTask.GetJobNumberAndTaskNumber(m_guidTaskID, strIdentifier)
                'Get Task file attachment location
                strFolder = clsDbxConfigurations.GetValue("FileAttachment")
                ' If no root is configured, C:\Temp is saved as the setting, so later runs read it
                ' back.
                If String.IsNullOrEmpty(strFolder) Then
                    strFolder = "C:\Temp"
                    clsDbxConfigurations.Insert("FileAttachment", strFolder, "Task File Attachment Location")
                End If
                ' For example, root C:\Temp, identifier A and task number 7 give C:\Temp\A\7, with
                ' each level created if it is missing.
                strFolder = strFolder + "\" + strIdentifier
                If My.Computer.FileSystem.DirectoryExists(strFolder) = False Then
                    My.Computer.FileSystem.CreateDirectory(strFolder)
                End If
                strFolder = strFolder + "\" + strTaskNumber
                If My.Computer.FileSystem.DirectoryExists(strFolder) = False Then
                    My.Computer.FileSystem.CreateDirectory(strFolder)
                End If
                For i = 0 To arrFileNames.Length - 1
                    If String.IsNullOrEmpty(arrFileNames(i)) = False Then
                        strFileName = Path.GetFileName(arrFileNames(i))
                        ' If report.txt already exists, the loop tries "report ( 1).txt", then
                        ' "report ( 2).txt", and so on up to 100. If all 100 exist, the last name
                        ' is kept and the copy overwrites it.
                        If File.Exists(strFolder + "\" + strFileName) Then 'file already exist need to make copy of it
                            j = 1
                            strExtension = Path.GetExtension(strFileName)
                            strBaseName = Path.GetFileNameWithoutExtension(strFileName)
                            Do While j <= 100
                                strFileName = strBaseName + " ( " + j.ToString + ")" + strExtension
                                If File.Exists(strFolder + "\" + strFileName) = False Then
                                    Exit Do
                                End If
                                j = j + 1
                            Loop
                        End If
                        File.Copy(arrFileNames(i), strFolder + "\" + strFileName, True)
                        ' The record is inserted only after its copy succeeds, and stores the full
                        ' destination path.
                        clsDbiAttachment.Insert(m_guidTaskID, strFolder + "\" + strFileName)
                    End If
                Next
            End If

            ' The form closes only when every file is done. On an exception the message is shown
            ' and the form stays open, while files already copied remain copied and recorded.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("btnAttach_Click - " & ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
