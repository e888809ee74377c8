Public Class frmUserParent
    Dim frmParent As Form = Nothing
    Dim frm As Form
    Dim m_intChildFormNumber As Integer

    Public Sub New(ByRef frm As Form)
        MyBase.New()


        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        frmParent = frm
    End Sub

    Public Sub New()
        MyBase.New()


        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub ResizeSplitContainer()
        If clsAppconfigSettings.ReadSetting("frmUserParent2") = Nothing Then
            If g_intUserParentSplitterSize2 <> 0 Then SplitContainer2.SplitterDistance = g_intUserParentSplitterSize2
        Else
            If g_intUserParentSplitterSize2 = 0 Then
                g_intUserParentSplitterSize2 = clsAppconfigSettings.ReadSetting("frmUserParent2")
            Else
                Dim intSaveValue As Integer = g_intUserParentSplitterSize2
                g_intUserParentSplitterSize2 = clsAppconfigSettings.ReadSetting("frmUserParent2")
                If g_intUserParentSplitterSize2 <> intSaveValue Then
                    g_intUserParentSplitterSize2 = intSaveValue
                End If
            End If
            SplitContainer2.SplitterDistance = g_intUserParentSplitterSize2
        End If
    End Sub


    Private Sub frmUserParent_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        g_intUserParentSplitterSize2 = SplitContainer2.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmUserParent2", g_intUserParentSplitterSize2)
    End Sub

    Private Sub frmParent_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeSplitContainer()
        Application.DoEvents()
        ResizeButtons(2)
    End Sub

    Private Sub frmUserParent_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.Control And e.KeyCode = Keys.F1 Then
            Dim result As DialogResult = MessageBox.Show("Do you want to change to admin mode?", "Change to Admin Mode", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If result = DialogResult.Yes Then
                g_strMode = "BackEnd"
                clsAppconfigSettings.WriteSetting("Mode", g_strMode)
                Application.DoEvents()
                Application.Restart()
            End If
        End If
    End Sub

    Private Sub ResizeButtons(ByVal intNumberOfButtons As Integer)
        Select Case intNumberOfButtons
            Case 2
                Dim intButtonWidth As Integer = (grpAction.Width - 25) / 2
                btnReceive.Location = New Point(5, 20)
                btnReceive.Width = intButtonWidth

                btnRemove.Location = New Point(intButtonWidth + 10, 20)
                btnRemove.Width = intButtonWidth
            Case 4
                Dim intButtonWidth As Integer = (grpAction.Width - 25) / 4
                btnReceive.Location = New Point(5, 20)
                btnReceive.Width = intButtonWidth

                btnRemove.Location = New Point(intButtonWidth + 10, 20)
                btnRemove.Width = intButtonWidth

                btnCheckIn.Location = New Point((intButtonWidth + 5) * 2 + 5, 20)
                btnCheckIn.Width = intButtonWidth

                btnCheckOut.Location = New Point((intButtonWidth + 5) * 3 + 5, 20)
                btnCheckOut.Width = intButtonWidth
        End Select
    End Sub

    Private Sub frmUserParent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Cyrofen Inventory"
        frmMainParent.SetDefaultValues()
        Me.KeyPreview = True
        Me.TopMost = True
        btnCheckIn.Visible = False
        btnCheckOut.Visible = False
        ResizeButtons(2)
        Remove()
    End Sub

    Private Sub Receive()
        btnReceive.ForeColor = Color.Red
        btnRemove.ForeColor = Color.Black
        btnCheckIn.ForeColor = Color.Black
        btnCheckOut.ForeColor = Color.Black

        For intI As Integer = 0 To m_intChildFormNumber - 1
            frm.Close()
            m_intChildFormNumber = 0
        Next intI

        frm = New frmReceiveItems
        frm.TopLevel = False
        frm.Parent = SplitContainer2.Panel2
        m_intChildFormNumber = m_intChildFormNumber + 1
        frm.Text = "Window " & CStr(m_intChildFormNumber)
        frm.Show()
    End Sub

    Private Sub btnReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceive.Click
        Dim frmAuth As New frmAuthentication
        Dim result As DialogResult = frmAuth.ShowDialog
        If result = Windows.Forms.DialogResult.OK Then Receive()
    End Sub

    Private Sub Remove()
        btnReceive.ForeColor = Color.Black
        btnRemove.ForeColor = Color.Red
        btnCheckIn.ForeColor = Color.Black
        btnCheckOut.ForeColor = Color.Black

        For intI As Integer = 0 To m_intChildFormNumber - 1
            frm.Close()
            m_intChildFormNumber = 0
        Next intI

        frm = New frmUserRemoveItems
        frm.TopLevel = False
        frm.Parent = SplitContainer2.Panel2
        m_intChildFormNumber = m_intChildFormNumber + 1
        frm.Text = "Window " & CStr(m_intChildFormNumber)
        frm.Show()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim frmAuth As New frmAuthentication
        Dim result As DialogResult = frmAuth.ShowDialog
        If result = Windows.Forms.DialogResult.OK Then Remove()
    End Sub

    Private Sub btnCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
        btnReceive.ForeColor = Color.Black
        btnRemove.ForeColor = Color.Black
        btnCheckIn.ForeColor = Color.Red
        btnCheckOut.ForeColor = Color.Black

        For intI As Integer = 0 To m_intChildFormNumber - 1
            frm.Close()
            m_intChildFormNumber = 0
        Next intI

        frm = New frmUserCheckInItems
        frm.TopLevel = False
        frm.Parent = SplitContainer2.Panel2
        m_intChildFormNumber = m_intChildFormNumber + 1
        frm.Text = "Window " & CStr(m_intChildFormNumber)
        frm.Show()
    End Sub

    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        btnReceive.ForeColor = Color.Black
        btnRemove.ForeColor = Color.Black
        btnCheckIn.ForeColor = Color.Black
        btnCheckOut.ForeColor = Color.Red

        For intI As Integer = 0 To m_intChildFormNumber - 1
            frm.Close()
            m_intChildFormNumber = 0
        Next intI

        frm = New frmUserCheckOutItems
        frm.TopLevel = False
        frm.Parent = SplitContainer2.Panel2
        m_intChildFormNumber = m_intChildFormNumber + 1
        frm.Text = "Window " & CStr(m_intChildFormNumber)
        frm.Show()
    End Sub

    Private Sub ChangeModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeModeToolStripMenuItem.Click
        Dim strPassword As String = clsDatabaseFunctions.ConfigurationGetValue("ImportPassword")
        Me.TopMost = False
        Application.DoEvents()
        Dim strPasswordEntered As String
        Using frm As New frmUserKeypadAlpha("Password", True)
            frm.Value = strPasswordEntered
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                strPasswordEntered = frm.Value
            End If
        End Using

        Select Case strPasswordEntered
            Case strPassword
                g_strMode = "BackEnd"
                clsAppconfigSettings.WriteSetting("Mode", g_strMode)
                Application.DoEvents()
                Application.Restart()
            Case Else
                Me.TopMost = True
                Application.DoEvents()
        End Select
    End Sub

End Class
