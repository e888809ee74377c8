Option Explicit On

Imports System.Data.SqlClient

''' <summary>
''' Deletes every inactive stock item with its tracking, receiving and removal rows, then closes
''' itself. The work starts from a timer after the form loads.
''' </summary>
Public Class frmDeleteInactiveInventory

#Region "Declarations"

#End Region


#Region "Form Events"

    Private Sub frmDeleteInactiveInventory_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The timer lets the form show before the long delete starts. The delete runs on the UI
        ' thread.
        tmr.Interval = 100
        tmr.Enabled = True
    End Sub

#End Region

#Region "Methods"

    Private Sub DeleteInventory()

        Try
            ' The work holds the UI thread, so DoEvents is what lets the form and progress bar
            ' repaint.
            Application.DoEvents()

            Dim intID As Long
            Dim lngTrackingID As Long
            Dim inventDataset As New DataSet
            Dim trackingDataSet As New DataSet
            Dim strSQL As String

            ' All inactive IDs are read up front, so deleting rows later does not change the list
            ' being looped.
            strSQL = "SELECT InventoryID FROM iInventory WHERE(InventoryIsActive = 0)"

            Using connDatabaseSecond As New SqlConnection(gConnectionString)
                Dim databaseCommand As New SqlCommand(strSQL, connDatabaseSecond)
                connDatabaseSecond.Open()
                Dim adapter As New SqlDataAdapter(databaseCommand)

                adapter.Fill(inventDataset, "iInventory")
                connDatabaseSecond.Close()
            End Using

            ProgressBar1.Minimum = 0
            ' The value rounds to the row count. With 250 rows, 249.99 becomes 250, and one step
            ' per item fills the bar on the last one. With no rows, -0.01 becomes 0.
            ProgressBar1.Maximum = inventDataset.Tables(0).Rows.Count - 0.01

            For x As Integer = 0 To inventDataset.Tables(0).Rows.Count - 1
                ProgressBar1.Increment(1)
                Application.DoEvents()

                intID = inventDataset.Tables(0).Rows(x).Item("InventoryID")
                ' Fill appends into the same table, so this clear stops the last item's tracking
                ' IDs being processed again.
                trackingDataSet.Clear()

                strSQL = "SELECT InventoryItemTrackingID FROM iInventoryItemTracking WHERE(InventoryID = @InventoryID)"
                Using connDatabase As New SqlConnection(gConnectionString)
                    Dim databaseCommand As New SqlCommand(strSQL, connDatabase)
                    connDatabase.Open()
                    With databaseCommand
                        .Parameters.AddWithValue("@InventoryID", intID).Value = intID
                    End With
                    Dim adapter As New SqlDataAdapter(databaseCommand)

                    adapter.Fill(trackingDataSet, "iInventoryItemTracking")
                    connDatabase.Close()
                End Using

                ' Rows keyed by the tracking ID go first, then the tracking row, then the item. No
                ' row is removed before those that refer to it.
                For y As Integer = 0 To trackingDataSet.Tables(0).Rows.Count - 1
                    ' Each delete has its own Try, so one failure still lets the later steps and
                    ' items run.
                    Try

                        lngTrackingID = trackingDataSet.Tables(0).Rows(y).Item("InventoryItemTrackingID")

                        strSQL = "DELETE FROM iInventoryRemove WHERE InventoryItemTrackingID = @InventoryItemTrackingID"
                        Using connDatabase As New SqlConnection(gConnectionString)
                            connDatabase.Open()
                            Using databaseCommand As New SqlCommand(strSQL, connDatabase)
                                databaseCommand.Parameters.AddWithValue("@InventoryItemTrackingID", lngTrackingID)
                                databaseCommand.ExecuteNonQuery()
                            End Using
                            connDatabase.Close()
                        End Using
                    Catch ex As Exception

                    End Try
                    ' This adds 100 ms per tracking row. For example, 600 rows add at least a
                    ' minute.
                    System.Threading.Thread.Sleep(100)

                    Try
                        strSQL = "DELETE FROM iInventoryReceive WHERE InventoryItemTrackingID = @InventoryItemTrackingID"
                        Using connDatabase As New SqlConnection(gConnectionString)
                            connDatabase.Open()
                            Using databaseCommand As New SqlCommand(strSQL, connDatabase)
                                databaseCommand.Parameters.AddWithValue("@InventoryItemTrackingID", lngTrackingID)
                                databaseCommand.ExecuteNonQuery()
                            End Using
                            connDatabase.Close()
                        End Using
                    Catch ex As Exception

                    End Try

                    Try
                        strSQL = "DELETE FROM iInventoryItemTracking WHERE InventoryItemTrackingID = @InventoryItemTrackingID"
                        Using connDatabase As New SqlConnection(gConnectionString)
                            connDatabase.Open()
                            Using databaseCommand As New SqlCommand(strSQL, connDatabase)
                                databaseCommand.Parameters.AddWithValue("@InventoryItemTrackingID", lngTrackingID)
                                databaseCommand.ExecuteNonQuery()
                            End Using
                            connDatabase.Close()
                        End Using
                    Catch ex As Exception

                    End Try

                Next y

                Try
                    strSQL = "DELETE FROM iInventory WHERE InventoryID = @InventoryID"
                    Using connDatabase As New SqlConnection(gConnectionString)
                        connDatabase.Open()
                        Using databaseCommand As New SqlCommand(strSQL, connDatabase)
                            databaseCommand.Parameters.AddWithValue("@InventoryID", intID)
                            databaseCommand.ExecuteNonQuery()
                        End Using
                        connDatabase.Close()
                    End Using
                Catch ex As Exception
                End Try

            Next x

            ' Reached only when the initial read and the loop finish. An error there shows the
            ' message and leaves the form open.
            Me.Close()

        Catch ex As Exception
            MessageBox.Show("DeleteInactiveInventoryToolStripMenuItem : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Timer"
    Private WithEvents tmr As New Timer
    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        ' Disabled before the work starts, so the delete runs once per opening of the form.
        tmr.Enabled = False
        DeleteInventory()
    End Sub
#End Region

End Class
