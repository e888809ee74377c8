' Stand-in for CrystalDecisions.Windows.Forms.CrystalReportViewer: a plain control that shows the report's name and
' header text fields above a grid of the rows the program bound to the report.


Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly m_grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}
        Private ReadOnly m_lblHeader As New Label With {.Dock = DockStyle.Top, .AutoSize = True, .Padding = New Padding(6)}
        Private m_objReportSource As Object

        Public Property ActiveViewIndex As Integer
        Public Property SelectionFormula As String
        Public Property ViewTimeSelectionFormula As String

        Public Sub New()
            AddHandler m_grid.DataError, Sub(sender, e) e.ThrowException = False
            Controls.Add(m_grid)
            Controls.Add(m_lblHeader)
        End Sub

        Public Property ReportSource As Object
            Get
                Return m_objReportSource
            End Get
            Set(ByVal value As Object)
                m_objReportSource = value
                ' Only a ReportDocument is shown. Any other source, such as a report file path
                ' that the real viewer would load, leaves the header and grid blank.
                Dim doc As ReportDocument = TryCast(value, ReportDocument)
                If doc Is Nothing Then
                    m_lblHeader.Text = ""
                    m_grid.DataSource = Nothing
                    Return
                End If
                m_lblHeader.Text = String.Join(vbNewLine, doc.HeaderLines())
                m_grid.DataSource = doc.DataSource
            End Set
        End Property

    End Class

End Namespace
