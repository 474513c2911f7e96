''' <summary>
''' Shows a WMS register: the user picks a date range, branches, locations, and an optional item,
''' account and stock-type filter, then Show Report builds one SQL statement, fetches it through
''' getdataseq and binds the result to DataGridView1. The load handler restores the last used dates
''' from files in the parameters folder, and each report run writes them back, so the two handlers
''' share that pair of files as well as the module-level mdatefm and mdateto. Print and Excel export
''' both go through ConvertToHtmlFile, which reads whatever the grid currently holds, so a report
''' has to be run before either has rows to output. Double-clicking a grid row passes its branch,
''' voucher type and voucher number to ADLink.ShowSourceDoc.
''' </summary>
Public Class WMSViewTran
    Private ActiInit As Integer = 0
    Dim misErrors As Integer
    Dim mQuery As String
    Dim mErrMessage As String
    ''' <summary>
    ''' These permission flags are set from sAccess in the load handler; only AlowPrnt and
    ''' AlowExport change any control in this class.
    ''' </summary>
    Dim AlowAdd As Boolean
    Dim AlowEdt As Boolean
    Dim AlowDel As Boolean
    Dim AlowPrnt As Boolean
    ''' <summary>
    ''' Holds the last result fetched by cmdShowReport_Click; the grid is bound to its DefaultView.
    ''' </summary>
    Private dtTable As DataTable
    Private sTranList As String
    Private AlowExport As Boolean
    Private AlowEmail As Boolean
    ''' <summary>
    ''' Comma-joined location codes, rebuilt from the checked locations on every report run; an
    ''' empty value means no location filter.
    ''' </summary>
    Private sLocaList As String = ""

    ''' <summary>
    ''' Enter in a text box, combo box or date picker is turned into a Tab so data entry moves to
    ''' the next field. The key is read from msg.WParam, and the control is matched on its exact
    ''' type name upper-cased, so a derived control class with another name falls through to the
    ''' default handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case msg.WParam.ToInt32()
            Case Keys.Enter
                Select Case ActiveControl.GetType.Name.ToUpper
                    Case "TextBox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "ComboBox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "DateTimePicker".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case Else
                        Return MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)

        End Select

    End Function

    ''' <summary>
    ''' Sets the title and permissions, restores the saved dates and fills the branch, location and
    ''' stock-type pickers; cmdShowReport_Click reads all of these controls, so this setup is what
    ''' the report starts from.
    ''' </summary>
    Private Sub WMSViewTran_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Verstr As String = ""
        Dim ExeName As String = Me.GetType().Assembly.GetName().Name

        ExeName += ".dll"
        ' If the DLL is not found under sComponentPath, Verstr stays empty and the title ends in
        ' "Rel. " with no number.
        If System.IO.File.Exists(sComponentPath + "\" + ExeName) Then
            Verstr = FileVersionInfo.GetVersionInfo(sComponentPath + "\" + ExeName).FileVersion
        End If

        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") Rel. " + Verstr

        ' sAccess is read one character per right, 1-based through Mid, and a "1" grants it; a
        ' string too short for a position yields "" and so no grant. For example "1101011" grants
        ' add, edit, print, export and email but not delete; character 5 is not read here.
        AlowAdd = (Mid(sAccess, 1, 1) = "1")
        AlowEdt = (Mid(sAccess, 2, 1) = "1")
        AlowDel = (Mid(sAccess, 3, 1) = "1")
        AlowPrnt = (Mid(sAccess, 4, 1) = "1")
        AlowExport = (Mid(sAccess, 6, 1) = "1")
        AlowEmail = (Mid(sAccess, 7, 1) = "1")
        cmdPrnt.Visible = AlowPrnt
        ExportToExcelToolStripMenuItem.Visible = AlowExport
        cmdPrnt.Enabled = True

        ' Saved dates are optional: a missing file is skipped by the Exists test, and text that
        ' cannot be read or parsed is passed over by Resume Next, leaving mdatefm or mdateto at
        ' the value it already had.
        On Error Resume Next

        If System.IO.File.Exists(sStartupPath & "\parameters\datefm.txt") Then
            mdatefm = CDate(System.IO.File.ReadAllText(sStartupPath & "\parameters\datefm.txt"))
        End If

        If System.IO.File.Exists(sStartupPath & "\parameters\dateto.txt") Then
            mdateto = CDate(System.IO.File.ReadAllText(sStartupPath & "\parameters\dateto.txt"))
        End If


        ' Error trapping is switched back on so failures while binding and filling the lists below
        ' raise normally.
        On Error GoTo 0

        datefm.Value = mdatefm
        dateto.Value = mdateto

        BranchList.Enabled = True
        BranchList.Items.Clear()
        ' Items are added in table order, so the loop index i is also the new item's index for
        ' SetItemCheckState; only the row whose brancode equals sBranCode starts checked.
        Dim myTable As DataTable = dtbranches
        For i As Integer = 0 To myTable.Rows.Count - 1
            BranchList.Items.Add(myTable.Rows(i)("brancode") & " - " & myTable.Rows(i)("brandesc"))
            If myTable.Rows(i)("brancode") = sBranCode Then
                BranchList.SetItemCheckState(i, CheckState.Checked)
            End If
        Next
        ' With one branch the list and its buttons are hidden, but any item checked above still
        ' feeds the branch filter of the report.
        BranchList.Visible = (snoofbranches > 1)
        BranAll.Visible = (snoofbranches > 1)
        BranDefault.Visible = (snoofbranches > 1)

        ' Locations all start unchecked, and an empty location selection adds no location
        ' condition to the report query.
        Dim myTable2 As DataTable = ICModule.GetICLoca("", "")
        LocaList.Enabled = True
        LocaList.Items.Clear()
        For i As Integer = 0 To myTable2.Rows.Count - 1
            LocaList.Items.Add(myTable2.Rows(i)("locacode") & " - " & myTable2.Rows(i)("locadesc"))
        Next
        LocaList.Visible = True
        LocaAll.Visible = True
        LocaNone.Visible = True

        BindStockTypes()

    End Sub

    Private Sub h_itemcdfm_Click(sender As Object, e As EventArgs) Handles h_itemcdfm.Click
        ' The current text is passed to HelpShow and its return value replaces the item code; the
        ' F2 handler below makes the same call, so the two routes must be changed together.
        itemcdfm.Text = HelpShow("itemcode", Name, itemcdfm.Text, "itemcode", sBranCode, "")
        itemcdfm.Focus()
    End Sub

    Private Sub itemcdfm_KeyDown(sender As Object, e As KeyEventArgs) Handles itemcdfm.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                itemcdfm.Text = HelpShow("itemcode", Name, itemcdfm.Text, "itemcode", sBranCode, "")
                itemcdfm.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Binds stock types with their code as the value. The index is cleared and then set to 0 when
    ''' rows exist, so the first type is selected by default and the report filters by it whenever
    ''' Val of its code is above 0; with no rows nothing stays selected and no stock-type filter is
    ''' added.
    ''' </summary>
    Private Sub BindStockTypes()
        Dim myTable As DataTable = ICModule.GetStockTypes()

        stocktypedesc.DisplayMember = "stocktypedesc"
        stocktypedesc.ValueMember = "stocktypecode"
        stocktypedesc.DataSource = myTable.DefaultView
        stocktypedesc.SelectedIndex = -1
        If myTable.Rows.Count > 0 Then
            stocktypedesc.SelectedIndex = 0
        End If
    End Sub

    Private Sub h_brandcdfm_Click(sender As Object, e As EventArgs) Handles h_brandcdfm.Click
        ' Same pattern as the item code lookup, for the brand code box; the brand box is not read
        ' by the report query.
        brandcdfm.Text = HelpShow("itembrand", Name, brandcdfm.Text, "brandcode", sBranCode, "")
        brandcdfm.Focus()
    End Sub

    Private Sub brandcdfm_KeyDown(sender As Object, e As KeyEventArgs) Handles brandcdfm.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                brandcdfm.Text = HelpShow("itembrand", Name, brandcdfm.Text, "brandcode", sBranCode, "")
                brandcdfm.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Checks the choices, builds a three-part UNION ALL over the year-tagged tables, groups it per
    ''' voucher and item, and binds the result to the grid; Print is enabled only when rows come
    ''' back.
    ''' </summary>
    Private Sub cmdShowReport_Click(sender As Object, e As EventArgs) Handles cmdShowReport.Click
        Dim lb, lc As Object
        Dim diffDate As Integer

        ' The picker values go into the shared mdatefm and mdateto and are saved in sDtQuery
        ' format for the load handler to read back; write failures are ignored.
        mdatefm = datefm.Value
        mdateto = dateto.Value

        On Error Resume Next
        System.IO.File.WriteAllText(sStartupPath & "\parameters\datefm.txt", Format(mdatefm, sDtQuery))
        System.IO.File.WriteAllText(sStartupPath & "\parameters\dateto.txt", Format(mdateto, sDtQuery))

        On Error GoTo 0

        ' A limit of 0 turns the check off. Otherwise the age counts inclusive days from the
        ' from-date to today, not to the to-date: with a limit of 90 and a from-date 100 days
        ' back, diffDate is 101, so the range is reset to today minus 90 through 30 days after
        ' that, the pickers are updated and the run stops without querying.
        If (sReportLimitDays <> 0) Then
            diffDate = DateDiff(Microsoft.VisualBasic.DateInterval.Day, mdatefm, Now())
            diffDate += 1
            If (diffDate > sReportLimitDays) Then
                mdatefm = Now().AddDays(sReportLimitDays * -1)
                mdateto = mdatefm.AddDays(30)
                MsgBox("Please dont use date beyond { " & Format(mdatefm, sDTDefaultFMT) & " } ")
                datefm.Value = mdatefm
                dateto.Value = mdateto
                Exit Sub
            End If
        End If

        ' Each checked item adds its first character, upper-cased, with commas between, and the
        ' list goes unquoted into an IN clause; checking "1 - Main" and "3 - East" yields "1,3".
        ' Branch codes are therefore matched on a single character.
        sbranlist = ""
        For Each lb In BranchList.CheckedItems
            If Len(Trim(sbranlist)) Then sbranlist = sbranlist & ","
            sbranlist = sbranlist & Strings.Left(UCase(lb.ToString), 1)
        Next

        ' At least one branch is required, so the query never runs without a branch condition.
        If Len(Trim(sbranlist)) <= 0 Then
            MsgBox("Invalid Branch Selection!")
            Exit Sub
        End If

        ' Built the same way as the branch list, but an empty selection is allowed and leaves
        ' locations unfiltered.
        sLocaList = ""
        For Each lc In LocaList.CheckedItems
            If Len(Trim(sLocaList)) Then sLocaList = sLocaList & ","
            sLocaList = sLocaList & Strings.Left(UCase(lc.ToString), 1)
        Next

        sTranList = ""

        misErrors = 0
        If misErrors > 0 Then Exit Sub

        ' The wait cursor is reset only after the grid has been laid out.
        Cursor = Cursors.WaitCursor

        ' The outer select sums each source column per group; BalanceHoldQty is hold minus
        ' release, so an outward line with hold 10 and releases totalling 4 shows 6. isnull makes
        ' a missing quantity count as zero.
        mQuery = "select dt.BranCode,dt.LocaCode,dt.VochType,dt.VochNo,dt.Vochdate,dt.Refno,dt.Remarks,"
        mQuery += "dt.ItemCode,dt.ItemDesc,"
        mQuery += "sum(isnull(dt.OpeningQty,0)) as OpeningQty,sum(isnull(dt.InwardQty,0)) as InwardQty,sum(isnull(dt.OutwardQty,0)) as OutwardQty,"
        mQuery += "sum(isnull(dt.HoldQty,0)) as HoldQty,sum(isnull(dt.ReleaseQty,0)) as ReleaseQty,sum(isnull(dt.HoldQty,0)-isnull(dt.ReleaseQty,0)) as BalanceHoldQty "
        mQuery += "from ("
        mQuery += "select b.BranCode,b.LocaCode,b.VochType,b.Vochno,b.VochDate,a.RefNo,e.acctdesc as Remarks,"
        mQuery += "b.TranNo,b.ItemCode,b.ItemDesc,"
        ' All three parts must return the same fifteen columns in the same order for UNION ALL;
        ' opening vouchers put qty in OpeningQty and zeros in the rest.
        mQuery += "b.qty as OpeningQty,0000000000.0000 as InwardQty,0000000000.0000 as OutwardQty,0000000000.0000 as HoldQty,0000000000.0000 as ReleaseQty "

        mQuery += "from ((wmstran" & sYearTag & " b "
        ' Left joins keep stock rows that have no voucher header or account, with RefNo and
        ' Remarks null; once an account filter is set, a.corrcode must match, which drops such
        ' rows.
        mQuery += "left join glmast" & sYearTag & " a on a.brancode=b.brancode and a.vochtype=b.vochtype and a.vochno=b.vochno) "
        mQuery += "left join glaccts" & sYearTag & " e on e.brancode=a.brancode and e.acctcode=a.corrcode) "

        ' A row counts as live when iscancel is null or not above zero. The date bounds are
        ' formatted with sDtQuery and both ends are included.
        mQuery += "where (b.iscancel is null or b.iscancel<=0) and b.vochtype='WMSOP' "
        mQuery += "and b.vochdate between '" & Format(mdatefm, sDtQuery) & "' and '" & Format(mdateto, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            ' The location condition sits inside the branch test; since an empty branch list exits
            ' earlier, it applies whenever any location is checked.
            mQuery = mQuery & "and b.brancode in(" & sbranlist & ") "
            If Len(Trim(sLocaList)) > 0 Then mQuery = mQuery & "and b.locacode in(" & sLocaList & ") "
        End If
        ' Len of the trimmed text is used as a Boolean, so any non-blank entry adds the filter.
        ' Both bounds are the same text, which matches one exact item code, and single quotes are
        ' doubled to keep the literal intact.
        If Len(Trim(itemcdfm.Text)) Then
            mQuery = mQuery & "and b.itemcode between '" & Replace(itemcdfm.Text, "'", "''") & "' and '" & Replace(itemcdfm.Text, "'", "''") & "' "
        End If
        If Len(Trim(acctcdfm.Text)) Then
            mQuery = mQuery & "and a.corrcode between '" & Replace(acctcdfm.Text, "'", "''") & "' and '" & Replace(acctcdfm.Text, "'", "''") & "' "
        End If

        ' Val turns the selected code into a number; a zero or non-numeric code adds no stock-type
        ' condition.
        If Val(stocktypedesc.SelectedValue) > 0 Then
            mQuery = mQuery + "and b.stocktypecode=" & CStr(Val(stocktypedesc.SelectedValue)) & " "
        End If

        ' The inward part repeats the first part's filters word for word; a change to any filter
        ' has to be made in all three parts or the parts will select different rows.
        mQuery += "union all "
        mQuery += "select b.BranCode,b.LocaCode,b.VochType,b.Vochno,b.VochDate,a.RefNo,e.acctdesc as Remarks,"
        mQuery += "b.TranNo,b.ItemCode,b.ItemDesc,"
        mQuery += "0.0000 as OpeningQty,b.qty as InwardQty,0.0000 as OutwardQty,0000000000.0000 as HoldQty,0000000000.0000 as ReleaseQty "

        mQuery += "from ((wmstran" & sYearTag & " b "
        mQuery += "left join glmast" & sYearTag & " a on a.brancode=b.brancode and a.vochtype=b.vochtype and a.vochno=b.vochno) "
        mQuery += "left join glaccts" & sYearTag & " e on e.brancode=a.brancode and e.acctcode=a.corrcode) "

        mQuery += "where (b.iscancel is null or b.iscancel<=0) and b.vochtype='WMSINW' "
        mQuery += "and b.vochdate between '" & Format(mdatefm, sDtQuery) & "' and '" & Format(mdateto, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and b.brancode in(" & sbranlist & ") "
            If Len(Trim(sLocaList)) > 0 Then mQuery = mQuery & "and b.locacode in(" & sLocaList & ") "
        End If
        If Len(Trim(itemcdfm.Text)) Then
            mQuery = mQuery & "and b.itemcode between '" & Replace(itemcdfm.Text, "'", "''") & "' and '" & Replace(itemcdfm.Text, "'", "''") & "' "
        End If
        If Len(Trim(acctcdfm.Text)) Then
            mQuery = mQuery & "and a.corrcode between '" & Replace(acctcdfm.Text, "'", "''") & "' and '" & Replace(acctcdfm.Text, "'", "''") & "' "
        End If
        If Val(stocktypedesc.SelectedValue) > 0 Then
            mQuery = mQuery + "and b.stocktypecode=" & CStr(Val(stocktypedesc.SelectedValue)) & " "
        End If

        mQuery += "union all "
        ' Outward vouchers put qty in OutwardQty, carry their holdqty, and take ReleaseQty from
        ' the subquery below.
        mQuery += "select b.BranCode,b.LocaCode,b.VochType,b.Vochno,b.VochDate,a.RefNo,e.acctdesc as Remarks,"
        mQuery += "b.TranNo,b.ItemCode,b.ItemDesc,"
        mQuery += "0.0000 as OpeningQty,0.0000 as InwardQty,b.qty as OutwardQty,b.holdqty as HoldQty,"
        ' Sums releaseqty of live WMSREL rows in the same branch and item whose header's refvochno
        ' equals this outward voucher number; no match gives null, which the outer isnull counts
        ' as zero.
        mQuery += "(select sum(isnull(z.releaseqty,0)) ReleaseQty from (wmstran z "
        mQuery += "left join glmast y on y.brancode=z.brancode and y.vochtype=z.vochtype and y.vochno=z.vochno) "
        mQuery += "where (z.iscancel is null or z.iscancel<=0) and z.brancode=b.brancode "
        mQuery += "and z.vochtype='WMSREL' and z.itemcode=b.itemcode and y.refvochno=b.vochno) "

        mQuery += "from ((wmstran" & sYearTag & " b "
        mQuery += "left join glmast" & sYearTag & " a on a.brancode=b.brancode and a.vochtype=b.vochtype and a.vochno=b.vochno) "
        mQuery += "left join glaccts" & sYearTag & " e on e.brancode=a.brancode and e.acctcode=a.corrcode) "

        mQuery += "where (b.iscancel is null or b.iscancel<=0) and b.vochtype='WMSOTW' "
        mQuery += "and b.vochdate between '" & Format(mdatefm, sDtQuery) & "' and '" & Format(mdateto, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and b.brancode in(" & sbranlist & ") "
            If Len(Trim(sLocaList)) > 0 Then mQuery = mQuery & "and b.locacode in(" & sLocaList & ") "
        End If
        If Len(Trim(itemcdfm.Text)) Then
            mQuery = mQuery & "and b.itemcode between '" & Replace(itemcdfm.Text, "'", "''") & "' and '" & Replace(itemcdfm.Text, "'", "''") & "' "
        End If
        If Len(Trim(acctcdfm.Text)) Then
            mQuery = mQuery & "and a.corrcode between '" & Replace(acctcdfm.Text, "'", "''") & "' and '" & Replace(acctcdfm.Text, "'", "''") & "' "
        End If
        If Val(stocktypedesc.SelectedValue) > 0 Then
            mQuery = mQuery + "and b.stocktypecode=" & CStr(Val(stocktypedesc.SelectedValue)) & " "
        End If

        ' The group key is voucher plus item, so several lines of one item on a voucher collapse
        ' into a single row with summed quantities.
        mQuery += ") dt "
        mQuery += "group by dt.BranCode,dt.LocaCode,dt.VochType,dt.VochNo,dt.Vochdate,dt.RefNo,dt.Remarks,dt.ItemCode,dt.ItemDesc "
        ' With the hold box ticked, only groups whose total hold is non-zero are kept, whatever
        ' has been released against them.
        If isHold.Checked Then
            mQuery += "having sum(dt.HoldQty)<>0 "
        End If
        ' Ordering is by position: branch, location, voucher type, number, date, then reference.
        mQuery += "order by 1,2,3,4,5,6 "

        dtTable = getdataseq(dsnCompType, dsnCompStr, mQuery)

        DataGridView1.DataSource = dtTable.DefaultView

        With DataGridView1
            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            .ColumnHeadersVisible = True
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .SelectionMode = DataGridViewSelectionMode.CellSelect
        End With

        ' Columns are found by name, so each name listed must exist in the grid; a missing name
        ' returns Nothing and setting its Width raises an error.
        With DataGridView1
            .Columns("rowid").Width = 35
            .Columns("brancode").Width = 50
            .Columns("locacode").Width = 50
            .Columns("vochtype").Width = 75
            .Columns("vochno").Width = 75
            .Columns("vochdate").Width = 75
            .Columns("refno").Width = 100
            .Columns("remarks").Width = 150
            .Columns("itemcode").Width = 70
            .Columns("itemdesc").Width = 300
        End With

        Cursor = Cursors.Default
        ' Print follows the row count here; h_acctcdfm_Click also turns it off until the next run.
        If (DataGridView1.RowCount > 0) Then
            cmdPrnt.Enabled = True
        Else
            cmdPrnt.Enabled = False
        End If
    End Sub

    Private Sub cmdPrvw_Click(sender As Object, e As EventArgs)
        RefrPrnt(1)
    End Sub

    Private Sub cmdPrnt_Click(sender As Object, e As EventArgs) Handles cmdPrnt.Click
        RefrPrnt(2)
    End Sub

    ''' <summary>
    ''' Destinations 1 and 2 both render the grid as HTML and show it modally in ShowHTMLRpt; any
    ''' other value does nothing after the row check.
    ''' </summary>
    Private Sub RefrPrnt(ByVal destout As Integer)
        misErrors = 0

        Dim frmRpt As ShowHTMLRpt
        Dim strhtmlstring As String

        If misErrors > 0 Then
            Return
        End If

        ' An empty grid only shows a message, so no blank report is opened.
        If DataGridView1.Rows.Count <= 0 Then
            Cursor = Cursors.Default
            MsgBox("Data not exist for selected criteria")
            Return
        End If

        If destout = 1 Or destout = 2 Then
            Cursor = Cursors.Default
            strhtmlstring = ConvertToHtmlFile()
            Cursor = Cursors.Default
            frmRpt = New ShowHTMLRpt
            With frmRpt
                .WebBrowser1.DocumentText = strhtmlstring
                .ShowDialog()
            End With
        End If
    End Sub

    Private Sub WMSViewTran_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        Cursor = Cursors.Default
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)
    End Sub

    ''' <summary>
    ''' The branch is taken through Val, and the voucher type and number as they stand. Resume Next
    ''' skips any failed cell read, for example a header double-click with RowIndex -1, leaving 0
    ''' and Nothing in the variables, and ShowSourceDoc is still called.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Dim vochType As String
        Dim vochNo As String
        Dim branCode As Decimal = 0

        On Error Resume Next
        With DataGridView1
            branCode = Val(.Rows(e.RowIndex).Cells("brancode").Value)
            vochType = .Rows(e.RowIndex).Cells("vochtype").Value
            vochNo = .Rows(e.RowIndex).Cells("vochno").Value
        End With
        ADLink.ShowSourceDoc(branCode, vochType, vochNo)

    End Sub

    ''' <summary>
    ''' Writes the Print report to an Excel file that the user names; cancel writes nothing.
    ''' </summary>
    Private Sub ExportToExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToExcelToolStripMenuItem.Click
        Using dlgSave As New SaveFileDialog
            dlgSave.Filter = "Excel files (*.xls)|*.xls"
            dlgSave.DefaultExt = "xls"
            If dlgSave.ShowDialog(Me) = DialogResult.OK Then
                ' The saved file holds the same HTML text that Print shows, only named with an
                ' .xls extension.
                System.IO.File.WriteAllText(dlgSave.FileName, ConvertToHtmlFile())
            End If
        End Using
    End Sub

    Private Sub ExitToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem2.Click
        Me.Close()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks every branch; the next report run then lists all of them in the IN clause.
    ''' </summary>
    Private Sub BranAll_Click(sender As Object, e As EventArgs) Handles BranAll.Click
        BranchList.ClearSelected()
        For i As Integer = 0 To BranchList.Items.Count - 1
            BranchList.SetItemCheckState(i, CheckState.Checked)
        Next
    End Sub

    ''' <summary>
    ''' Checks only items whose leading character, read through Val, equals sBranCode and unchecks
    ''' the rest; "2 - North" gives Val("2") = 2.
    ''' </summary>
    Private Sub BranDefault_Click(sender As Object, e As EventArgs) Handles BranDefault.Click
        BranchList.ClearSelected()
        For i As Integer = 0 To BranchList.Items.Count - 1
            BranchList.SelectedItem = i
            If Val(Strings.Left(UCase(BranchList.Items(i).ToString), 1)) = sBranCode Then
                BranchList.SetItemCheckState(i, CheckState.Checked)
            Else
                BranchList.SetItemCheckState(i, CheckState.Unchecked)
            End If
        Next
    End Sub

    Private Sub DataGridView1_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub cmdXLS_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Builds a standalone HTML page from the grid as it is shown: company name, title, period, a
    ''' table of the visible columns and a closing label row. It reads the grid, not dtTable, so
    ''' on-screen column visibility and order decide the output.
    ''' </summary>
    Private Function ConvertToHtmlFile() As String
        Dim builderhstring As New System.Text.StringBuilder

        builderhstring.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
        builderhstring.Append("<head>")
        builderhstring.Append("<title>")
        builderhstring.Append("</title>")
        builderhstring.Append("<style>")
        builderhstring.Append("p.ex1 {")
        builderhstring.Append("padding-bottom: 25px;")
        builderhstring.Append("}")
        builderhstring.Append("</style>")
        builderhstring.Append("</head>")
        builderhstring.Append("<body>")
        builderhstring.Append("<br />")
        builderhstring.Append("<center><h1>" & scompnameprint & "</center></h1>")

        builderhstring.Append("<center><h3>WMS Register</center></h3>")
        ' The period comes from the pickers, which may differ from the last query if they were
        ' changed after the run.
        builderhstring.Append("<center><h3>For the Period : " & Format(datefm.Value, sDTDefaultFMT) & " - " & Format(dateto.Value, sDTDefaultFMT) & "</center></h3>")
        builderhstring.Append("<br />")

        mQuery = "select dt.BranCode,dt.LocaCode,dt.VochType,dt.VochNo,dt.Vochdate,dt.Refno,dt.Remarks,"
        mQuery += "dt.ItemCode,dt.ItemDesc,"
        mQuery += "sum(isnull(dt.OpeningQty,0)) as OpeningQty,sum(isnull(dt.InwardQty,0)) as InwardQty,sum(isnull(dt.OutwardQty,0)) as OutwardQty,"
        mQuery += "sum(isnull(dt.HoldQty,0)) as HoldQty,sum(isnull(dt.ReleaseQty,0)) as ReleaseQty,sum(isnull(dt.HoldQty,0)-isnull(dt.ReleaseQty,0)) as BalanceHoldQty "

        builderhstring.Append("<p class='ex1'>")
        builderhstring.Append("<table width='100%' align='center' border='1px' cellpadding='5' cellspacing='0' ")
        builderhstring.Append("style='border: solid 1px blue; font-size: x-small;'>")
        builderhstring.Append("<tr align='center' valign='top'>")

        ' Header cells are written only for visible columns, the same test the body loop uses, so
        ' headers and cells line up.
        For i As Integer = 0 To DataGridView1.Columns.Count - 1
            If DataGridView1.Columns.Item(i).Visible Then
                builderhstring.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
                builderhstring.Append(DataGridView1.Columns.Item(i).HeaderText)
                builderhstring.Append("</td>")
            End If
        Next

        builderhstring.Append("</tr>")

        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            builderhstring.Append("<tr align='left' valign='top'>")
            For j As Integer = 0 To DataGridView1.Columns.Count - 1
                If DataGridView1.Columns.Item(j).Visible Then
                    ' A column whose name contains DATE is centred and formatted dd-MM-yyyy, not
                    ' with sDTDefaultFMT; other columns are right-aligned when their
                    ' DefaultCellStyle is MiddleRight, else left. Null or blank cells become a
                    ' non-breaking space in every branch.
                    If DataGridView1.Columns(j).Name.ToUpper.Contains("DATE") Then
                        builderhstring.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
                        If IsDBNull(DataGridView1.Rows(i).Cells(j).Value) Then
                            builderhstring.Append("&nbsp")
                        ElseIf Len(Trim(DataGridView1.Rows(i).Cells(j).Value)) <= 0 Then
                            builderhstring.Append("&nbsp")
                        Else
                            builderhstring.Append(Format(DataGridView1.Rows(i).Cells(j).Value, "dd-MM-yyyy"))
                        End If
                        builderhstring.Append("</td>")
                    Else
                        If DataGridView1.Columns.Item(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                            builderhstring.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                            If IsDBNull(DataGridView1.Rows(i).Cells(j).Value) Then
                                builderhstring.Append("&nbsp")
                            ElseIf Len(Trim(DataGridView1.Rows(i).Cells(j).Value)) <= 0 Then
                                builderhstring.Append("&nbsp")
                            Else
                                builderhstring.Append(DataGridView1.Rows(i).Cells(j).Value)
                            End If
                            builderhstring.Append("</td>")
                        Else
                            builderhstring.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                            If IsDBNull(DataGridView1.Rows(i).Cells(j).Value) Then
                                builderhstring.Append("&nbsp")
                            ElseIf Len(Trim(DataGridView1.Rows(i).Cells(j).Value)) <= 0 Then
                                builderhstring.Append("&nbsp")
                            Else
                                builderhstring.Append(DataGridView1.Rows(i).Cells(j).Value)
                            End If
                            builderhstring.Append("</td>")
                        End If
                    End If
                End If
            Next j
            builderhstring.Append("</tr>")
        Next i

        ' The closing row is a fixed nine cells with "Total :" in the eighth; it does not follow
        ' the number of visible columns and holds no figures.
        builderhstring.Append("<tr align='center' valign='top'>")
        builderhstring.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        builderhstring.Append("</td>")
        builderhstring.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        builderhstring.Append("</td>")
        builderhstring.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        builderhstring.Append("</td>")
        builderhstring.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        builderhstring.Append("</td>")
        builderhstring.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        builderhstring.Append("</td>")
        builderhstring.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        builderhstring.Append("</td>")
        builderhstring.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        builderhstring.Append("</td>")
        builderhstring.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        builderhstring.Append("Total : ")
        builderhstring.Append("</td>")
        builderhstring.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        builderhstring.Append("</td>")
        builderhstring.Append("</tr>")

        builderhstring.Append("</table>")
        builderhstring.Append("</p>")

        builderhstring.Append("</body>")
        builderhstring.Append("</html>")

        Return builderhstring.ToString()

    End Function

    Private Sub h_acctcdfm_Click(sender As Object, e As EventArgs) Handles h_acctcdfm.Click
        ' Choosing an account through this button turns Print off until Show Report runs again and
        ' finds rows; the F2 route below does not.
        cmdPrnt.Enabled = False
        acctcdfm.Text = HelpShow("acctcode", Name, acctcdfm.Text, "acctcode", sBranCode, "")
        acctcdfm.Focus()
    End Sub
    Private Sub acctcdfm_KeyDown(sender As Object, e As KeyEventArgs) Handles acctcdfm.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                acctcdfm.Text = HelpShow("acctcode", Name, acctcdfm.Text, "acctcode", sBranCode, "")
                acctcdfm.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Checks every location, so the next run filters on all of them.
    ''' </summary>
    Private Sub LocaAll_Click(sender As Object, e As EventArgs) Handles LocaAll.Click
        LocaList.ClearSelected()
        For i As Integer = 0 To LocaList.Items.Count - 1
            LocaList.SetItemCheckState(i, CheckState.Checked)
        Next
    End Sub
    ''' <summary>
    ''' Unchecks every location, which removes the location condition from the next report run.
    ''' </summary>
    Private Sub LocaNone_Click(sender As Object, e As EventArgs) Handles LocaNone.Click
        LocaList.ClearSelected()
        For i As Integer = 0 To LocaList.Items.Count - 1
            LocaList.SetItemCheckState(i, CheckState.Unchecked)
        Next
    End Sub

End Class
