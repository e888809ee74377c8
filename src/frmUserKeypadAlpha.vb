''' <summary>
''' On-screen keyboard for the touch screen. Value is the text shown; it is read back when the
''' dialog closes with OK. A password keypad shows * for each character.
''' </summary>
Public Class frmUserKeypadAlpha

    Public Sub New(ByVal strCaption As String, ByVal blnPassword As Boolean)
        InitializeComponent()
        lblCaption.Text = strCaption
        If blnPassword Then txtValue.PasswordChar = "*"c
        ' One button per key; each row of the keyboard ends in a flow break.
        For Each strRow As String In New String() {"1234567890", "qwertyuiop", "asdfghjkl", "zxcvbnm-.@"}
            Dim btnKey As Infragistics.Win.Misc.UltraButton = Nothing
            For Each chrKey As Char In strRow
                btnKey = New Infragistics.Win.Misc.UltraButton
                btnKey.Text = chrKey
                btnKey.Size = New Size(52, 52)
                AddHandler btnKey.Click, AddressOf Key_Click
                pnlKeys.Controls.Add(btnKey)
            Next
            pnlKeys.SetFlowBreak(btnKey, True)
        Next
    End Sub

    Public Property Value As String
        Get
            Return txtValue.Text
        End Get
        Set(ByVal value As String)
            txtValue.Text = value
        End Set
    End Property

    Private Sub Key_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        txtValue.Text &= CType(sender, Control).Text
    End Sub

    Private Sub btnSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpace.Click
        txtValue.Text &= " "
    End Sub

    Private Sub btnBackspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackspace.Click
        If txtValue.Text.Length > 0 Then txtValue.Text = txtValue.Text.Substring(0, txtValue.Text.Length - 1)
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtValue.Text = ""
    End Sub

    ''' <summary>
    ''' Switches the letter keys between lower and upper case.
    ''' </summary>
    Private Sub btnShift_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShift.Click
        For Each ctlKey As Control In pnlKeys.Controls
            ctlKey.Text = If(ctlKey.Text = ctlKey.Text.ToLower, ctlKey.Text.ToUpper, ctlKey.Text.ToLower)
        Next
    End Sub

End Class
