Imports System.IO
Imports System.IO.Ports


Public Class frmSerialPortConfiguration
    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The lists are bound first because ReadSettings only sets each combo's Text, so the saved
        ' value is shown against lists that already hold their rows.
        PopulateComboBoxes()
        ReadSettings()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveSettings()
    End Sub

    Private Sub PopulateComboBoxes()
        cmbPortName.DataSource = GetPortName()
        cmbBaudRate.DataSource = GetBaudRate()
        cmbDataBits.DataSource = GetDataBits()
        cmbStopBits.DataSource = GetStopBitsTable()
        cmbHandshake.DataSource = GetHandshakeTable()
        cmbParity.DataSource = GetParityTable()
        cmbScanner.DataSource = GetScannerBitsTable()
    End Sub

    ''' <summary>
    ''' The text of each row is what gets saved for "IsScannerAvailable".
    ''' </summary>
    Private Function GetScannerBitsTable() As DataTable
        Dim UserTable As DataTable
        Dim UserColumn As DataColumn
        Dim UserRow As DataRow

        ' Create new DataTable instance.
        UserTable = New DataTable("ScannerBits")

        ' Create Scanner column and add to the DataTable.
        UserColumn = New DataColumn()
        UserColumn.DataType = Type.GetType("System.String")
        UserColumn.ColumnName = "Scanner"
        UserColumn.AutoIncrement = False
        UserColumn.ReadOnly = False
        UserColumn.Unique = False
        ' Add the column to the table.
        UserTable.Columns.Add(UserColumn)

        UserRow = UserTable.NewRow()
        ' Row order sets the dropdown order here and in the other list builders.
        UserRow("Scanner") = "True"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("Scanner") = "False"
        UserTable.Rows.Add(UserRow)

        Return UserTable

    End Function

    ''' <summary>
    ''' Ports are read when the dialog loads, so a device plugged in later only appears when the
    ''' dialog is opened again.
    ''' </summary>
    Private Function GetPortName() As DataTable
        Dim UserTable As DataTable
        Dim UserColumn As DataColumn
        Dim UserRow As DataRow

        ' Create new DataTable instance.
        UserTable = New DataTable("PortName")

        ' Create Port column and add to the DataTable.
        UserColumn = New DataColumn()
        UserColumn.DataType = Type.GetType("System.String")
        UserColumn.ColumnName = "PortName"
        UserColumn.AutoIncrement = False
        UserColumn.ReadOnly = False
        UserColumn.Unique = False
        ' Add the column to the table.
        UserTable.Columns.Add(UserColumn)

        For Each portName As String In SerialPort.GetPortNames
            UserRow = UserTable.NewRow()
            UserRow("PortName") = portName
            UserTable.Rows.Add(UserRow)
        Next

        Return UserTable

    End Function


    ''' <summary>
    ''' Rates are kept as text because the combo text is saved as a string in the settings.
    ''' </summary>
    Private Function GetBaudRate() As DataTable
        Dim UserTable As DataTable
        Dim UserColumn As DataColumn
        Dim UserRow As DataRow

        ' Create new DataTable instance.
        UserTable = New DataTable("BaudRate")

        ' Create BaudRate column and add to the DataTable.
        UserColumn = New DataColumn()
        UserColumn.DataType = Type.GetType("System.String")
        UserColumn.ColumnName = "BaudRate"
        UserColumn.AutoIncrement = False
        UserColumn.ReadOnly = False
        UserColumn.Unique = False
        ' Add the column to the table.
        UserTable.Columns.Add(UserColumn)

        UserRow = UserTable.NewRow()
        UserRow("BaudRate") = "1200"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("BaudRate") = "1800"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("BaudRate") = "2400"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("BaudRate") = "4800"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("BaudRate") = "7200"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("BaudRate") = "9600"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("BaudRate") = "14400"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("BaudRate") = "19200"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("BaudRate") = "38400"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("BaudRate") = "57600"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("BaudRate") = "115200"
        UserTable.Rows.Add(UserRow)

        Return UserTable

    End Function

    Private Function GetDataBits() As DataTable
        Dim UserTable As DataTable
        Dim UserColumn As DataColumn
        Dim UserRow As DataRow

        ' Create new DataTable instance.
        UserTable = New DataTable("DataBits")

        ' Create DataBits column and add to the DataTable.
        UserColumn = New DataColumn()
        UserColumn.DataType = Type.GetType("System.String")
        UserColumn.ColumnName = "DataBits"
        UserColumn.AutoIncrement = False
        UserColumn.ReadOnly = False
        UserColumn.Unique = False
        ' Add the column to the table.
        UserTable.Columns.Add(UserColumn)

        UserRow = UserTable.NewRow()
        UserRow("DataBits") = "7"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("DataBits") = "8"
        UserTable.Rows.Add(UserRow)

        Return UserTable

    End Function

    Private Function GetStopBitsTable() As DataTable
        Dim UserTable As DataTable
        Dim UserColumn As DataColumn
        Dim UserRow As DataRow

        ' Create new DataTable instance.
        UserTable = New DataTable("StopBits")

        ' Create StopBits column and add to the DataTable.
        UserColumn = New DataColumn()
        UserColumn.DataType = Type.GetType("System.String")
        UserColumn.ColumnName = "StopBits"
        UserColumn.AutoIncrement = False
        UserColumn.ReadOnly = False
        UserColumn.Unique = False
        ' Add the column to the table.
        UserTable.Columns.Add(UserColumn)

        UserRow = UserTable.NewRow()
        UserRow("StopBits") = "1"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("StopBits") = "2"
        UserTable.Rows.Add(UserRow)

        Return UserTable
    End Function

    Private Function GetHandshakeTable() As DataTable
        Dim UserTable As DataTable
        Dim UserColumn As DataColumn
        Dim UserRow As DataRow

        ' Create new DataTable instance.
        UserTable = New DataTable("Handshake")

        ' Create Handshake column and add to the DataTable.
        UserColumn = New DataColumn()
        UserColumn.DataType = Type.GetType("System.String")
        UserColumn.ColumnName = "Handshake"
        UserColumn.AutoIncrement = False
        UserColumn.ReadOnly = False
        UserColumn.Unique = False
        ' Add the column to the table.
        UserTable.Columns.Add(UserColumn)

        UserRow = UserTable.NewRow()
        UserRow("Handshake") = "None"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("Handshake") = "XOnXOff"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("Handshake") = "Hardware"
        UserTable.Rows.Add(UserRow)

        Return UserTable
    End Function

    Private Function GetParityTable() As DataTable
        Dim UserTable As DataTable
        Dim UserColumn As DataColumn
        Dim UserRow As DataRow

        ' Create new DataTable instance.
        UserTable = New DataTable("Parity")

        ' Create Parity column and add to the DataTable.
        UserColumn = New DataColumn()
        UserColumn.DataType = Type.GetType("System.String")
        UserColumn.ColumnName = "Parity"
        UserColumn.AutoIncrement = False
        UserColumn.ReadOnly = False
        UserColumn.Unique = False
        ' Add the column to the table.
        UserTable.Columns.Add(UserColumn)

        UserRow = UserTable.NewRow()
        UserRow("Parity") = "None"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("Parity") = "Odd"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("Parity") = "Even"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("Parity") = "Mark"
        UserTable.Rows.Add(UserRow)

        UserRow = UserTable.NewRow()
        UserRow("Parity") = "Space"
        UserTable.Rows.Add(UserRow)

        Return UserTable
    End Function

    ''' <summary>
    ''' Each field is checked and then written at once, so an empty field stops the save with the
    ''' fields above it already written. Only emptiness is checked: any typed text that is not in a
    ''' list is saved as typed.
    ''' </summary>
    Private Sub SaveSettings()
        Try
            ' With no serial ports present, GetPortName returns a table with no rows, so this
            ' check blocks the save unless a name is typed in.
            If String.IsNullOrEmpty(cmbPortName.Text) = True Then
                MessageBox.Show("You have not selected a serial port.", "Serial Port Name", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                clsAppconfigSettings.WriteSetting("SerialPortName", cmbPortName.Text)
            End If

            If String.IsNullOrEmpty(cmbBaudRate.Text) = True Then
                MessageBox.Show("You have not selected a serial baud rate.", "Baud Rate", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                clsAppconfigSettings.WriteSetting("SerialBaudRate", cmbBaudRate.Text)
            End If

            If String.IsNullOrEmpty(cmbDataBits.Text) = True Then
                MessageBox.Show("You have not selected a serial data bit.", "Data Bit", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                clsAppconfigSettings.WriteSetting("SerialDatabit", cmbDataBits.Text)
            End If

            If String.IsNullOrEmpty(cmbStopBits.Text) = True Then
                MessageBox.Show("You have not selected a serial stop bit.", "Stop Bit", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                clsAppconfigSettings.WriteSetting("SerialStopBit", cmbStopBits.Text)
            End If

            If String.IsNullOrEmpty(cmbHandshake.Text) = True Then
                MessageBox.Show("You have not selected a serial handshaking.", "Handshaking", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                clsAppconfigSettings.WriteSetting("SerialHandshake", cmbHandshake.Text)
            End If

            If String.IsNullOrEmpty(cmbParity.Text) = True Then
                MessageBox.Show("You have not selected a serial parity.", "Parity", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                clsAppconfigSettings.WriteSetting("Parity", cmbParity.Text)
            End If

            If String.IsNullOrEmpty(cmbScanner.Text) = True Then
                MessageBox.Show("You have not selected a scanner attached.", "Scanner", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                ' The setting holds the text "True" or "False", as listed in GetScannerBitsTable,
                ' not a Boolean.
                clsAppconfigSettings.WriteSetting("IsScannerAvailable", cmbScanner.Text)
            End If

            ' The signature path is written with no check, so an empty path is saved as it stands.
            clsAppconfigSettings.WriteSetting("EmailSignature", txtEmailSignature.Text)

            ' Nothing here applies the new values to an open port. They are only saved, which is
            ' why a restart is offered.
            If MessageBox.Show("Setting will take affect when you restart program. Do you want to restart program now?", "Restart Program", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                ' This ends the application without starting it again. The user must launch it
                ' once more.
                Application.Exit()
            Else
                Close()
            End If
        Catch ex As Exception
            ' Settings written before the exception stay saved. The dialog also stays open,
            ' because Close is never reached.
            MsgBox("Error updating serial port config : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Any key not yet stored gives whatever ReadSetting returns for it. That value is put into the
    ''' combo text unchecked.
    ''' </summary>
    Private Sub ReadSettings()
        Try

            Dim strPortName, strBaudRate, strDataBit, strStopBit, strHandshake, strParity, strScanner, strEmailSignature As String

            'Port Name
            strPortName = clsAppconfigSettings.ReadSetting("SerialPortName")
            cmbPortName.Text = strPortName

            'Baud Rate
            strBaudRate = clsAppconfigSettings.ReadSetting("SerialBaudRate")
            cmbBaudRate.Text = strBaudRate

            'Data Bits
            strDataBit = clsAppconfigSettings.ReadSetting("SerialDatabit")
            cmbDataBits.Text = strDataBit

            'Stop Bit
            strStopBit = clsAppconfigSettings.ReadSetting("SerialStopBit")
            cmbStopBits.Text = strStopBit

            'Handshaking
            strHandshake = clsAppconfigSettings.ReadSetting("SerialHandshake")
            cmbHandshake.Text = strHandshake

            'Parity
            strParity = clsAppconfigSettings.ReadSetting("Parity")
            cmbParity.Text = strParity

            'Scanner
            strScanner = clsAppconfigSettings.ReadSetting("IsScannerAvailable")
            cmbScanner.Text = strScanner

            'Email Signature
            strEmailSignature = clsAppconfigSettings.ReadSetting("EmailSignature")
            txtEmailSignature.Text = strEmailSignature

        Catch ex As Exception
            MsgBox("Error updating serial port config : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The file is opened only to prove it can be read. Only its path is stored, never its content.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim myStream As Stream = Nothing
        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.InitialDirectory = "c:\"
        openFileDialog1.Filter = "htm files (*.htm)|*.htm|html files (*.html)|*.html|All files (*.*)|*.*"
        ' FilterIndex counts from 1, so this selects the "*.htm" filter.
        openFileDialog1.FilterIndex = 1
        ' This puts the process's current directory back after the dialog closes, so relative
        ' paths used elsewhere are not moved.
        openFileDialog1.RestoreDirectory = True

        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                myStream = openFileDialog1.OpenFile()
                If (myStream IsNot Nothing) Then
                    ' The path is taken only when the open succeeded. A file that cannot be opened
                    ' leaves the old value in place.
                    txtEmailSignature.Text = openFileDialog1.FileName
                End If
            Catch Ex As Exception
                MessageBox.Show("Cannot read file from disk. Original error: " & Ex.Message)
            Finally
                ' Check this again, since we need to make sure we didn't throw an exception on open.
                If (myStream IsNot Nothing) Then
                    ' The stream is closed here so the chosen file is not left locked, including
                    ' when the open threw.
                    myStream.Close()
                End If
            End Try
        End If
    End Sub
End Class
