''' <summary>
''' Collects a serial-number range as prefix, numeric start, numeric end and suffix, and keeps a
''' sample label showing the first and last serial as the user types. Import copies the four inputs
''' into shared globals, checks them, asks for confirmation and closes the form. Exit clears the
''' same globals before closing.
''' </summary>
Public Class frmReceiveBulkSerial


    ''' <summary>
    ''' The three arguments only set the caption labels, each with a tab after its heading, and are
    ''' not kept anywhere else.
    ''' </summary>
    Public Sub New(ByVal strItemNo As String, ByVal strPallet As String, ByVal strLot As String)
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

        lblItemNo.Text = "Item No. : " & vbTab & strItemNo
        lblPallet.Text = "Pallet : " & vbTab & strPallet
        lblLot.Text = "Lot : " & vbTab & strLot
    End Sub

    Private Sub frmReceiveBulkSerial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The prefix box gets the first keystroke, and DoEvents processes pending window messages
        ' before the form carries on.
        txtPrefix.Focus()
        Application.DoEvents()
    End Sub

    Private Sub txtPrefix_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrefix.ValueChanged
        ' The preview is plain text joined together. For example, prefix "SN", start "001", end
        ' "010" and suffix "A" give "SN001A - SN010A", so leading zeros show exactly as typed.
        lblSample.Text = txtPrefix.Text & txtStart.Text & txtSuffix.Text & " - " & txtPrefix.Text & txtEnd.Text & txtSuffix.Text
    End Sub

    Private Sub txtSuffix_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSuffix.ValueChanged
        lblSample.Text = txtPrefix.Text & txtStart.Text & txtSuffix.Text & " - " & txtPrefix.Text & txtEnd.Text & txtSuffix.Text
    End Sub

    Private Sub txtStart_ValueChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStart.ValueChanged
        ' An empty box is not numeric, so clearing it also shows this message and leaves the
        ' preview as it was.
        If Not IsNumeric(txtStart.Text) Then
            MessageBox.Show("Can only accept numeric values", "Error - Data", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        lblSample.Text = txtPrefix.Text & txtStart.Text & txtSuffix.Text & " - " & txtPrefix.Text & txtEnd.Text & txtSuffix.Text
    End Sub

    Private Sub txtEnd_ValueChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnd.ValueChanged
        If Not IsNumeric(txtEnd.Text) Then
            MessageBox.Show("Can only accept numeric values", "Error - Data", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        lblSample.Text = txtPrefix.Text & txtStart.Text & txtSuffix.Text & " - " & txtPrefix.Text & txtEnd.Text & txtSuffix.Text
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Strings are reset to empty and the range values to 0.
        g_strPrefix = ""
        g_strSuffix = ""
        g_strStartValue = 0
        g_strEndValue = 0
        Me.Close()
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        g_strPrefix = txtPrefix.Text
        g_strSuffix = txtSuffix.Text
        ' The globals are set before validation, so a rejected import still leaves them holding
        ' the text that was entered.
        g_strStartValue = txtStart.Text
        g_strEndValue = txtEnd.Text

        If Not IsNumeric(g_strStartValue) OrElse Not IsNumeric(g_strEndValue) Then
            MessageBox.Show("Can only accept numeric values", "Error - Data", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' CDbl is used here, so "0.0" also counts as zero.
        If CDbl(g_strStartValue) = 0 Or CDbl(g_strEndValue) = 0 Then
            MessageBox.Show("Either the start or end value is ZERO.", "Error - Data", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' End must be greater than start. For example, 5 to 5 gives 0 and is rejected, while 5 to
        ' 6 passes.
        If CLng(g_strEndValue) - CLng(g_strStartValue) <= 0 Then
            MessageBox.Show("End value is less than start value.", "Error - Data", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Yes closes the form with the globals still set. No keeps the form open.
        Dim result As DialogResult = MessageBox.Show("Are you sure you want to process this bulk serial receive?", "Validate", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If result = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub
End Class
