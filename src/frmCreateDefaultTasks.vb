' Creates one task per ticked category for a job and then closes the dialog. Each insert shares
' medium priority and active status, and gets a code built from gJobID plus a running counter.
' Cancel closes without inserting anything.
Imports CyrofenInventoryBusinessFramework

Public Class frmCreateDefaultTasks
    ''' <summary>
    ''' Job the new tasks are attached to, passed as a Decimal to each insert.
    ''' </summary>
    Private m_lngJobID As Long
    Sub New(ByVal lngJobID As Long)
        InitializeComponent()
        m_lngJobID = lngJobID
    End Sub
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnCreate_Click(sender As System.Object, e As System.EventArgs) Handles btnCreate.Click
        ' These are looked up once and reused by every insert below.
        Dim priority As Guid = clsDbiTaskPriority.GetID(clsDbiTaskPriority.Priority.Medium)
        Dim status As Guid = clsDbiTaskStatus.GetID(clsDbiTaskStatus.Status.Active)

        ' The counter advances only after an insert, so codes have no gaps: with Administration
        ' and Travel ticked, the codes are gJobID_1 and gJobID_2.
        Dim numer As Integer = 1
        If chkAdmin.Checked = True Then
            clsDbiTask.Insert(gJobID & "_" & numer, Now(), New Decimal(m_lngJobID), "Administration", priority, 99, 0D, status, Now(), Nothing, Nothing, 0, "", Nothing, 0, 0, False, Nothing, "", Nothing)
            numer += 1
        End If

        If chkLogistic.Checked = True Then
            clsDbiTask.Insert(gJobID & "_" & numer, Now(), New Decimal(m_lngJobID), "Logistic", priority, 99, 0D, status, Now(), Nothing, Nothing, 0, "", Nothing, 0, 0, False, Nothing, "", Nothing)
            numer += 1
        End If

        If chkTravel.Checked = True Then
            clsDbiTask.Insert(gJobID & "_" & numer, Now(), New Decimal(m_lngJobID), "Travel", priority, 99, 0D, status, Now(), Nothing, Nothing, 0, "", Nothing, 0, 0, False, Nothing, "", Nothing)
            numer += 1
        End If

        If chkInduction.Checked = True Then
            clsDbiTask.Insert(gJobID & "_" & numer, Now(), New Decimal(m_lngJobID), "Induction", priority, 99, 0D, status, Now(), Nothing, Nothing, 0, "", Nothing, 0, 0, False, Nothing, "", Nothing)
            numer += 1
        End If

        If chkMisc.Checked = True Then
            clsDbiTask.Insert(gJobID & "_" & numer, Now(), New Decimal(m_lngJobID), "Misc", priority, 99, 0D, status, Now(), Nothing, Nothing, 0, "", Nothing, 0, 0, False, Nothing, "", Nothing)
            numer += 1
        End If

        ' Closes even when no box is ticked, in which case nothing is inserted.
        Me.Close()
    End Sub
End Class
