''' <summary>
''' A modal, read-only list. Enter or a double-click on a row closes it with OK; Esc closes it
''' with Cancel.
''' </summary>
Public Class HelpGrid
    Public Sub New(ByVal title As String, ByVal table As DataTable)
        InitializeComponent()
        Text = title
        DataGridView1.DataSource = table
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                DialogResult = DialogResult.OK
                Return True
            Case Keys.Escape
                DialogResult = DialogResult.Cancel
                Return True
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex >= 0 Then DialogResult = DialogResult.OK
    End Sub
End Class
