''' <summary>
''' Links from a register row to the document it came from.
''' </summary>
Public Module ADLink
    ''' <summary>
    ''' Shows the voucher's lines with its glmast header (date, reference, account) in a read-only
    ''' list. A voucher with no lines, such as the 0 and Nothing of a header double-click, shows
    ''' nothing.
    ''' </summary>
    Public Sub ShowSourceDoc(ByVal branch As Decimal, ByVal vochtype As String, ByVal vochno As String)
        Dim table As DataTable = getdataseq(dsnCompType, dsnCompStr,
            "select b.tranno,b.locacode,b.itemcode,b.itemdesc,b.qty,b.holdqty,b.releaseqty,b.iscancel,a.vochdate,a.refno,a.corrcode " &
            "from wmstran b left join glmast a on a.brancode=b.brancode and a.vochtype=b.vochtype and a.vochno=b.vochno " &
            "where b.brancode=? and b.vochtype=? and b.vochno=? order by b.tranno",
            CInt(branch), vochtype, CInt(Val(vochno)))
        If table.Rows.Count = 0 Then Exit Sub
        Using frmDoc As New HelpGrid(vochtype & " " & vochno, table)
            frmDoc.ShowDialog()
        End Using
    End Sub
End Module
