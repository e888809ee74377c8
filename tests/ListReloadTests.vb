''' <summary>
''' A list screen shows what its edit dialog saved after a double-click, as after its Update action.
''' </summary>
<TestFixture, Apartment(System.Threading.ApartmentState.STA)>
Public Class ListReloadTests

    ' A category renamed through the dialog that a double-click on the list opens shows its new name in the list at once.
    <Test>
    Public Sub CategoryRenamedByDoubleClickShowsItsNewNameInTheList()
        Dim strName As String = Database.NewName("Cat "), strNewName As String = Database.NewName("Cat ")
        clsDbiCategory.Insert(strName)
        Using frmHost As New Form, frm As New frmCategoryView(frmHost)
            frm.Show()
            Dim dgv As DataGridView = ScreenTests.ShownGrid(frm.dg)
            For Each r As DataGridViewRow In dgv.Rows
                If CStr(r.Cells("CategoryDescription").Value) = strName Then dgv.CurrentCell = r.Cells("CategoryDescription")
            Next
            CollectionAssert.IsEmpty(ScreenTests.MessagesDuring(Sub() dgv.GetType().GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                                                                          .Invoke(dgv, {New MouseEventArgs(MouseButtons.Left, 2, 5, 30, 0)}), _
                                                                Function(f) TypeOf f Is frmCategoryEdit, _
                                                                Sub(f)
                                                                    CType(f, frmCategoryEdit).txtCategoryDescription.Text = strNewName
                                                                    CType(f, frmCategoryEdit).btnSaveExit.PerformClick()
                                                                End Sub))
            Dim lstShown As New List(Of String)
            For Each r As DataGridViewRow In ScreenTests.ShownGrid(frm.dg).Rows
                lstShown.Add(CStr(r.Cells("CategoryDescription").Value))
            Next
            CollectionAssert.Contains(lstShown, strNewName)
            CollectionAssert.DoesNotContain(lstShown, strName)
            frm.Close()
        End Using
    End Sub

End Class
