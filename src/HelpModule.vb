''' <summary>
''' The look-up lists of the company database.
''' </summary>
Public Module HelpModule
    ''' <summary>
    ''' Shows a modal list for helpType ("itemcode", "itembrand", or "acctcode" of branch) and
    ''' returns the picked row's column named field. Esc or closing the list returns text unchanged.
    ''' formName and extra are taken as callers pass them and not read.
    ''' </summary>
    Public Function HelpShow(ByVal helpType As String, ByVal formName As String, ByVal text As String, ByVal field As String, ByVal branch As Integer, ByVal extra As String) As String
        Dim table As DataTable
        Select Case helpType
            Case "itemcode"
                table = getdataseq(dsnCompType, dsnCompStr, "select itemcode,itemdesc from icitem order by itemcode")
            Case "itembrand"
                table = getdataseq(dsnCompType, dsnCompStr, "select brandcode,branddesc from icbrand order by brandcode")
            Case "acctcode"
                table = getdataseq(dsnCompType, dsnCompStr, "select acctcode,acctdesc from glaccts where brancode=? order by acctcode", branch)
            Case Else
                Return text
        End Select
        Using frmHelp As New HelpGrid(helpType, table)
            If frmHelp.ShowDialog() = DialogResult.OK AndAlso frmHelp.DataGridView1.CurrentRow IsNot Nothing Then
                Return CStr(frmHelp.DataGridView1.CurrentRow.Cells(field).Value)
            End If
        End Using
        Return text
    End Function
End Module
