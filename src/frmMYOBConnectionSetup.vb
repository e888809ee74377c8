Public Class frmMYOBConnectionSetup

    ''' <summary>
    ''' The form has no control box, so this button is the visible way to close it.
    ''' </summary>
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnBrowseDataFile_Click(sender As Object, e As EventArgs) Handles btnBrowseDataFile.Click
        Dim myStream As IO.Stream = Nothing

        ' Both browse buttons share OpenFileDialog1, so the filter is set on every click rather
        ' than once in the designer.
        OpenFileDialog1.Filter = "MYOB Data File (*.MYO)|*.MYO"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        ' On Cancel the text box keeps its current path.
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                txtMYOBDataFile.Text = OpenFileDialog1.FileName
            Catch ex As Exception
                MessageBox.Show("Cannot read file from disk. Original error: " & ex.Message)
            Finally

                If (myStream IsNot Nothing) Then
                    myStream.Close()
                End If
            End Try
        End If

    End Sub

    Private Sub btnBrowseExecutable_Click(sender As Object, e As EventArgs) Handles btnBrowseExecutable.Click
        Dim myStream As IO.Stream = Nothing

        OpenFileDialog1.Filter = "MYOB Executable File (*.exe)|*.exe"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                txtMYOBExecutableFile.Text = OpenFileDialog1.FileName
            Catch ex As Exception
                MessageBox.Show("Cannot read file from disk. Original error: " & ex.Message)
            Finally

                If (myStream IsNot Nothing) Then
                    myStream.Close()
                End If
            End Try
        End If
    End Sub

    Private Sub frmMYOBConnectionSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtPassword.PasswordChar = "*"c
        ' These keys must match the ones written in btnSave_Click, or saved values won't reload
        ' here.
        txtMYOBDataFile.Text = clsDatabaseFunctions.ConfigurationGetValue("MYOBDatabase")
        txtMYOBExecutableFile.Text = clsDatabaseFunctions.ConfigurationGetValue("MYOBExecutable")
        txtPassword.Text = clsDatabaseFunctions.ConfigurationGetValue("MYOBPassword")
        txtUser.Text = clsDatabaseFunctions.ConfigurationGetValue("MYOBUser")
        txtAccount.Text = clsDatabaseFunctions.ConfigurationGetValue("MYOBAccountNo")
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Checks run in order and stop at the first blank field. Password and account may be left
        ' blank.
        If String.IsNullOrEmpty(txtMYOBDataFile.Text) = True Then
            MessageBox.Show("Select MYOB data file.", "MYOB data file", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            If String.IsNullOrEmpty(txtMYOBExecutableFile.Text) = True Then
                MessageBox.Show("Select MYOB executable file.", "MYOB executable file", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            Else
                If String.IsNullOrEmpty(txtUser.Text) = True Then
                    MessageBox.Show("Enter MYOB user name.", "User name blank", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If
        End If

        'Save data
        clsDatabaseFunctions.ConfigurationUpdate("MYOBDatabase", txtMYOBDataFile.Text, "MYOB Database")
        clsDatabaseFunctions.ConfigurationUpdate("MYOBExecutable", txtMYOBExecutableFile.Text, "MYOB Executable")
        clsDatabaseFunctions.ConfigurationUpdate("MYOBPassword", txtPassword.Text, "MYOB Password")
        clsDatabaseFunctions.ConfigurationUpdate("MYOBUser", txtUser.Text, "MYOB User")
        clsDatabaseFunctions.ConfigurationUpdate("MYOBAccountNo", txtAccount.Text, "MYOB User")
        ' The message is set only after all five values have been written.
        lblMessage.Text = "Saved..."
    End Sub

    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click
        ' Nothing typed on this form is passed in. Only the arguments shown reach the interface.
        Dim myob As New clsMYOBInterface(True, ApplicationVariables.gConnectionString)
        Dim ds As New DataSet
        Dim errorMessage As String = Nothing
        Dim SQLScript As String = "Select Name From Customers"

        ds = myob.GetMYOBDataset(SQLScript, errorMessage)

        ' Success is judged only by an empty error message. An empty dataset still counts as
        ' connected.
        If String.IsNullOrEmpty(errorMessage) = False Then
            MessageBox.Show("Test Failed - " & errorMessage)
            Exit Sub
        End If

        lblMessage.Text = "Connected Successfully..."

        dg.DataSource = ds
        dg.DataBind()

    End Sub
End Class
