' Collects a print quantity and, for product or inventory labels, a label format, then prints
' labels. The caller passes a label type and a path. On Print, Product and Inventory get their
' label path from mdlGeneralBartender.AskLabelPath for the checked format, while Job uses the
' constructor's path. The record printed comes from the globals gItemID, gInventoryID or gJobID.
Imports System.Windows.Forms

Public Class frmPrintLabelQuantity

    ''' <summary>
    ''' For Product and Inventory this is replaced on Print by the path that AskLabelPath returns,
    ''' so only Job prints with the caller's path.
    ''' </summary>
    Dim m_strLabelPath As String
    Dim m_LabelType As String

    Public Sub New(ByVal strType As String, ByVal strLabelPath As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_strLabelPath = strLabelPath
        m_LabelType = strType
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmPrintLabelQuantity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any other type string leaves the radio buttons as designed, and Print then does nothing.
        Select Case m_LabelType
            Case "Product"
                rdLabelFormat1.Visible = True
                rdLabelFormat2.Visible = True
                rdLabelFormat1.Checked = True
            Case "Inventory"
                rdLabelFormat1.Visible = True
                rdLabelFormat2.Visible = True
                rdLabelFormat1.Checked = True
            Case "Job"
                rdLabelFormat1.Visible = False
                rdLabelFormat2.Visible = False
        End Select

        txtPrintQty.Value = 1
        ' Selecting the default 1 lets the user type a new quantity straight over it.
        txtPrintQty.SelectAll()
        txtPrintQty.Focus()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Me.Close()

        ' Processes pending window messages so the closing form is handled before the path prompt
        ' and printing begin.
        Application.DoEvents()
        Dim objLabel As New mdlGeneralBartender
        Select Case m_LabelType
            Case "Product"
                ' If neither format is checked, the path from the constructor is kept.
                If rdLabelFormat1.Checked = True Then
                    m_strLabelPath = objLabel.AskLabelPath("Select Product Label 1", g_strItemLabelType1, "ItemLabelType1", True)
                ElseIf rdLabelFormat2.Checked = True Then
                    m_strLabelPath = objLabel.AskLabelPath("Select Product Label 2", g_strItemLabelType2, "ItemLabelType2", True)
                End If
                'Call to Print the Label.
                clsPrintLabel.PrintProductLabel(gItemID, m_strLabelPath, CInt(txtPrintQty.Value), True, False)
            Case "Inventory"
                If rdLabelFormat1.Checked = True Then
                    m_strLabelPath = objLabel.AskLabelPath("Select Stock Label 1", g_strInventoryLabelType1, "InventoryLabelType1", True)
                ElseIf rdLabelFormat2.Checked = True Then
                    m_strLabelPath = objLabel.AskLabelPath("Select Stock Label 2", g_strInventoryLabelType2, "InventoryLabelType2", True)
                End If
                'Call to Print the Label.
                clsPrintLabel.PrintProductLabel(gInventoryID, m_strLabelPath, CInt(txtPrintQty.Value), False, False)
            Case "Job"
                'Call to Print the Label.
                clsPrintLabel.PrintJobLabel(gJobID, m_strLabelPath, CInt(txtPrintQty.Value), False)
        End Select

    End Sub
End Class
