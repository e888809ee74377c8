Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Shared
Imports CyrofenInventoryBusinessRules

Public Class frmEmailConfiguration

    Dim WithEvents tmr As New Timer

#Region "Form Functions"
    Private Sub Populate_dg()
        Dim arParameters(0) As SqlParameter
        arParameters(0) = New SqlParameter("@ConfigurationKey", "SMTP%")

        Dim DsConfigurations As DataSet = clsDbxConfigurations.GetDataSetLike(arParameters)

        dg.DataSource = DsConfigurations
        dg.DataBind()
        dg.DisplayLayout.Bands(0).RowEditTemplate = dgEditConfiguration

    End Sub
#End Region

#Region "Form Events"

    Private Sub frmEmailConfiguration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call Populate_dg()

    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout

        With dg

            .DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded4
            .DisplayLayout.Bands(0).PerformAutoResizeColumns(False, Infragistics.Win.UltraWinGrid.PerformAutoSizeType.None)

            .DisplayLayout.Bands(0).Columns("ConfigurationKey").Header.Caption = "Key"
            .DisplayLayout.Bands(0).Columns("ConfigurationKey").Width = 200
            .DisplayLayout.Bands(0).Columns("ConfigurationKey").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly

            .DisplayLayout.Bands(0).Columns("ConfigurationValue").Header.Caption = "Value"
            .DisplayLayout.Bands(0).Columns("ConfigurationValue").Width = 350

            .DisplayLayout.Bands(0).Columns("ConfigurationPC").Hidden = True

        End With

    End Sub

    Private Sub btnTemplateCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTemplateCancel.Click

        dgEditConfiguration.Close(False)

    End Sub

    Private Sub btnTemplateOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTemplateOk.Click

        Dim ConfigurationKey As String = ugcpConfigurationKey.Text
        Dim ConfigurationValue As String = ugcpConfigurationValue.Text

        If InStr(ConfigurationKey, "Password") > 0 Then
            ConfigurationValue = DESEncryptString(ConfigurationValue)
        End If

        Dim WhereStr As String = ConfigurationKey
        Dim arParameters(0) As SqlParameter
        arParameters(0) = New SqlParameter("@ConfigurationValue", ConfigurationValue)
        Call clsDbxConfigurations.Update(WhereStr, arParameters)

        dgEditConfiguration.Close(True)

        ' when the update button is pressed on the row editing template the
        ' rows in the ultra grid get updated causing the title bar
        ' and other "Templates" elements such as the Group By/order by boxes to disappear.
        ' There is an undocumented bug in the Infragistics package that seems to be
        ' getting triggered. I could not figure out why exactly but to workaround the problem
        ' I launch a timer that executes a method after 100mS that resets the grid.
        ' Strange but this works!
        tmr.Interval = 100
        tmr.Enabled = True

    End Sub

    ' this method hits the off on a timer. See comment for btnTemplateOK_Click.
    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr.Tick
        tmr.Enabled = False
        Call Populate_dg()
    End Sub

#End Region

#Region "Test"

    ''' <summary>
    ''' Options > Email Configuration > Test: sends a mail with the configured SMTP settings, sender,
    ''' recipient, subject and body, and says whether it went.
    ''' </summary>
    Friend Shared Sub SendTestEmail()
        Dim strEmailTo As String = clsDatabaseFunctions.ConfigurationGetValue("SMTPEmailTo")
        Try
            If String.IsNullOrEmpty(strEmailTo) Then Throw New Exception("SMTPEmailTo names no recipient.")
            clsSendEmail.SendEmail("", "", "", "")
            MessageBox.Show("The test email was sent to " & strEmailTo & ".", "Email Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("The test email could not be sent: " & ex.GetBaseException().Message, "Email Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
