''' <summary>
''' A double-click on a data row closes the dialog as OK; a header row (index -1) doesn't.
''' </summary>
Public Class frmHelp
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex >= 0 Then Me.DialogResult = DialogResult.OK
    End Sub
End Class
