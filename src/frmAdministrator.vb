Imports System.Data.SqlClient
Imports Microsoft.Win32
Public Class frmAdministrator

    Private Sub LoadCombo()
        Dim ds As DataSet = New DataSet
        Dim strSQL As String = "SELECT LocationID, LocationName, SiteID FROM iLocation"
        ' Using closes the connection even if Fill throws; the filled DataSet stays usable
        ' afterwards.
        Using oConnection As SqlConnection = New SqlConnection(gConnectionString)
            Dim oCustCommand As SqlCommand = New SqlCommand(strSQL, oConnection)
            oConnection.Open()
            Dim oDataAdapter As SqlDataAdapter = New SqlDataAdapter(oCustCommand)
            oDataAdapter.Fill(ds, "iLocation")
            oConnection.Close()
        End Using
        cmbLocation.DataSource = ds
    End Sub

    Private Sub frmAdministrator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Reloads every location each time the form loads.
        Call LoadCombo()
    End Sub
End Class
