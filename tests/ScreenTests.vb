Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test logs in as the start program does and runs the screen in its own message loop under
''' a window manager; the steps run one by one on timer ticks, and dialogs are closed from a timer.
''' </summary>
Public Class ScreenTests
    ''' <summary>
    ''' The register reads its from-date here when it opens and writes it back on Show. Both are in
    ''' sDtQuery format.
    ''' </summary>
    Private Shared ReadOnly Property DateFile As String
        Get
            Return IO.Path.Combine(sStartupPath, "parameters", "datefm.txt")
        End Get
    End Property

    ''' <summary>
    ''' xUnit builds a new instance for each test. Logging in again here resets session values an
    ''' earlier test changed, such as sAccess or sReportLimitDays. Deleting the file makes the
    ''' screen start from Login's default range.
    ''' </summary>
    Public Sub New()
        StartModule.Login()
        IO.File.Delete(DateFile)
    End Sub

    ''' <summary>Opens the screen, runs each step on the next tick, then closes it.</summary>
    Private Shared Sub RunScreen(ParamArray steps() As Action(Of WMSViewTran))
        Dim f As New WMSViewTran
        Dim failure As Exception = Nothing
        Dim n As Integer = 0
        ' A Windows Forms timer ticks on the UI thread inside Application.Run, so each step can
        ' touch the form directly.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' The timer is stopped before the step runs, so no second step
                               ' starts while a step is blocked in a dialog's modal loop.
                               t.Stop()
                               Try
                                   steps(n)(f)
                                   ' n advances only after a step succeeds, so the final message
                                   ' names the 0-based index of the step that failed.
                                   n += 1
                               Catch ex As Exception
                                   failure = ex
                               End Try
                               ' After the last step, or after a failure, the form is closed, and
                               ' that ends Application.Run. A step that already closed the form
                               ' leaves it disposed, so Close is skipped.
                               If failure Is Nothing AndAlso n < steps.Length Then t.Start() Else If Not f.IsDisposed Then f.Close()
                           End Sub
        t.Start()
        Application.Run(f)
        t.Dispose()
        ' Dialog watchers that never saw a dialog would keep ticking into the next test, so they
        ' are disposed here.
        Watches.ForEach(Sub(w) w.Dispose())
        Watches.Clear()
        ' The step's exception is rethrown outside the message loop, so xUnit reports it as the
        ' test's failure.
        If failure IsNot Nothing Then Throw New Exception("step " & n, failure)
    End Sub

    ''' <summary>
    ''' This list and the session globals are shared by all tests, which is why the assembly turns
    ''' off parallel test runs.
    ''' </summary>
    Private Shared ReadOnly Watches As New List(Of Timer)

    ''' <summary>Hands the next modal dialog to handle, then closes it if it is still open.</summary>
    Private Shared Sub OnDialog(handle As Action(Of Form))
        ' Call this before the action that opens the dialog. ShowDialog blocks the step, but this
        ' timer keeps ticking inside the dialog's modal loop.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms
                                   ' The main form is not modal, so the first modal, visible form
                                   ' is the dialog just opened.
                                   If d.Modal AndAlso d.Visible Then
                                       ' Stopping here makes handle run once, for one dialog only.
                                       t.Stop()
                                       Try
                                           handle(d)
                                       Finally
                                           ' Closing in Finally lets the blocked ShowDialog return
                                           ' even when handle throws or leaves the dialog open.
                                           If Not d.IsDisposed AndAlso d.Visible Then d.Close()
                                       End Try
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Watches.Add(t)
    End Sub

    ''' <summary>Clicks, and returns the text of the message box that the click shows.</summary>
    Private Shared Function MessageOf(click As Action) As String
        ' The closure fills this while click is blocked in the message box, so it is set by the
        ' time click returns.
        Dim text As String = Nothing
        ' Mono's message box keeps its text in this field.
        OnDialog(Sub(d) text = CStr(d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)))
        click()
        Return text
    End Function

    Private Shared Sub Press(c As Control, key As Keys)
        ' This posts a key-down message through PreProcessMessage, so the key reaches the form's
        ' ProcessCmdKey as a real key press would. In HelpGrid, Enter gives OK and Esc gives
        ' Cancel.
        c.PreProcessMessage(Message.Create(c.Handle, &H100, New IntPtr(key), IntPtr.Zero))
    End Sub

    Private Shared Function Rows(f As WMSViewTran) As List(Of DataRowView)
        ' The grid's source must be a DataView at this point. CType fails when it is Nothing, as
        ' it is before any Show.
        Return CType(f.DataGridView1.DataSource, DataView).Cast(Of DataRowView)().ToList()
    End Function

    Private Shared Function Checked(list As CheckedListBox) As Integer()
        ' CheckedIndices lists indices in ascending order, so the results compare directly to
        ' arrays such as {0, 1}.
        Return list.CheckedIndices.Cast(Of Integer)().ToArray()
    End Function

    <Fact>
    Public Sub OpenShowsSessionAndLastRange()
        ' A from-date seven days back is saved before opening. The datefm assertion then shows the
        ' screen prefers it to Login's one-month default.
        IO.File.WriteAllText(DateFile, Format(Today.AddDays(-7), sDtQuery))
        RunScreen(Sub(f)
                      Assert.Equal("WMS Register @ Sample Company (admin) Rel. 1.0.0.0", f.Text)
                      Assert.True(f.cmdPrnt.Available)
                      Assert.Equal(Today.AddDays(-7), f.datefm.Value.Date)
                      Assert.Equal({"1 - Main", "2 - City"}, f.BranchList.Items.Cast(Of String)())
                      Assert.Equal({0}, Checked(f.BranchList))
                      Assert.True(f.BranchList.Visible)
                      Assert.Equal(2, f.LocaList.Items.Count)
                      Assert.Empty(Checked(f.LocaList))
                      Assert.Equal("Good", f.stocktypedesc.Text)
                  End Sub)
    End Sub

    <Fact>
    Public Sub AccessPositionsFourAndSixHidePrintAndExport()
        ' In "1110011", position 4 is 0, which hides Print only; position 5 being 0 hides neither
        ' item. In "1111101", position 6 is 0, which hides Export only.
        sAccess = "1110011"
        RunScreen(Sub(f) Assert.Equal({False, True}, {f.cmdPrnt.Available, f.ExportToExcelToolStripMenuItem.Available}))
        sAccess = "1111101"
        RunScreen(Sub(f) Assert.Equal({True, False}, {f.cmdPrnt.Available, f.ExportToExcelToolStripMenuItem.Available}))
    End Sub

    <Fact>
    Public Sub ShowListsRegisterOfOutwardHoldAndRelease()
        RunScreen(Sub(f)
                      f.cmdShowReport.PerformClick()
                      ' Show has just saved the current from-date to the file.
                      Assert.Equal(Format(f.datefm.Value, sDtQuery), IO.File.ReadAllText(DateFile))
                      Assert.Equal("rowid", f.DataGridView1.Columns(0).Name)
                      Assert.Equal(4, Rows(f).Count)
                      Dim otw = Rows(f).Single(Function(r) r("vochtype") = "WMSOTW")
                      ' The balance of a hold is hold less release: 10 - 4 = 6.
                      Assert.Equal({20D, 10D, 4D, 6D}, {otw("outwardqty"), otw("holdqty"), otw("releaseqty"), otw("balanceholdqty")})
                      Assert.Equal("Customer One", otw("remarks"))
                      Assert.True(f.cmdPrnt.Enabled)
                  End Sub)
    End Sub

    <Fact>
    Public Sub ShowNeedsACheckedBranch()
        RunScreen(Sub(f)
                      ' With the only checked branch cleared, Show stops at the message and never
                      ' queries, so DataSource stays Nothing.
                      f.BranchList.SetItemChecked(0, False)
                      Assert.Equal("Invalid Branch Selection!", MessageOf(AddressOf f.cmdShowReport.PerformClick))
                      Assert.Null(f.DataGridView1.DataSource)
                  End Sub)
    End Sub

    <Fact>
    Public Sub ShowResetsRangeBeyondReportLimit()
        ' With a 10-day limit, a from-date 20 days back is refused. The range is then reset, with
        ' from at Today-10 and to at Today+20 as asserted.
        sReportLimitDays = 10
        RunScreen(Sub(f)
                      f.datefm.Value = Today.AddDays(-20)
                      Assert.StartsWith("Please dont use date beyond", MessageOf(AddressOf f.cmdShowReport.PerformClick))
                      Assert.Equal(Today.AddDays(-10), f.datefm.Value.Date)
                      Assert.Equal(Today.AddDays(20), f.dateto.Value.Date)
                      Assert.Null(f.DataGridView1.DataSource)
                  End Sub)
    End Sub

    <Fact>
    Public Sub ShowAppliesLocationHoldItemAndAccountFilters()
        RunScreen(Sub(f)
                      ' Checking only the second location leaves one row, at location 2, with 12
                      ' inward.
                      f.LocaList.SetItemChecked(1, True)
                      f.cmdShowReport.PerformClick()
                      Dim r = Rows(f).Single()
                      Assert.Equal({2, 12D}, {r("locacode"), r("inwardqty")})
                      ' The location filter is cleared so the hold filter is tested on its own.
                      f.LocaNone.PerformClick()
                      f.isHold.Checked = True
                      f.cmdShowReport.PerformClick()
                      Assert.Equal("WMSOTW", Rows(f).Single()("vochtype"))
                      f.isHold.Checked = False
                      ' Item I001 and account S001 together leave only the inward voucher.
                      f.itemcdfm.Text = "I001"
                      f.acctcdfm.Text = "S001"
                      f.cmdShowReport.PerformClick()
                      Assert.Equal("WMSINW", Rows(f).Single()("vochtype"))
                  End Sub)
    End Sub

    <Fact>
    Public Sub PrintPreviewsReportOrSaysThereIsNoData()
        RunScreen(Sub(f)
                      ' Before any Show there is nothing to print, so Print shows only this
                      ' message.
                      Assert.Equal("Data not exist for selected criteria", MessageOf(AddressOf f.cmdPrnt.PerformClick))
                      f.cmdShowReport.PerformClick()
                      Dim preview As Form = Nothing
                      ' The watcher keeps the preview form so its type can be checked after it is
                      ' closed.
                      OnDialog(Sub(d) preview = d)
                      f.cmdPrnt.PerformClick()
                      Assert.IsType(Of ShowHTMLRpt)(preview)
                      Assert.True(preview.IsDisposed OrElse Not preview.Visible)
                      ' Mono's WebBrowser has no engine to hold the text, so the report is read where Print builds it.
                      Dim report = CStr(GetType(WMSViewTran).GetMethod("ConvertToHtmlFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing))
                      Assert.Contains("<h1>Sample Company", report)
                      ' The period line uses sDTDefaultFMT, not the query format.
                      Assert.Contains("For the Period : " & Format(f.datefm.Value, sDTDefaultFMT) & " - " & Format(f.dateto.Value, sDTDefaultFMT), report)
                      Assert.Contains(">SO-1<", report)
                  End Sub)
    End Sub

    <Fact>
    Public Sub ExportWritesReportToChosenFile()
        ' The "N" format gives 32 hex digits with no dashes, so the file name is unique and plain.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xls")
        RunScreen(Sub(f)
                      f.cmdShowReport.PerformClick()
                      OnDialog(Sub(d)
                                   ' The path is typed into the save dialog's focused field and
                                   ' its accept button is pressed. The file is read only after
                                   ' RunScreen returns.
                                   d.ActiveControl.Text = path
                                   d.AcceptButton.PerformClick()
                               End Sub)
                      f.ExportToExcelToolStripMenuItem.PerformClick()
                  End Sub)
        Dim report = IO.File.ReadAllText(path)
        IO.File.Delete(path)
        Assert.Contains("<h1>Sample Company", report)
        Assert.Contains(">SO-1<", report)
    End Sub

    <Fact>
    Public Sub LookUpsReturnPickedCodeAndCancelKeepsText()
        Dim listed As Integer
        ' pick makes a handler that moves the current cell to a row's cell 1 (cell 0 is rowid) and
        ' presses Enter. It records how many rows the list had.
        Dim pick = Function(row As Integer) New Action(Of Form)(
            Sub(d)
                Dim g = CType(d, HelpGrid).DataGridView1
                listed = g.Rows.Count
                ' HelpShow returns the column named by its field argument from the current row, so
                ' only the row matters here, not the cell.
                g.CurrentCell = g.Rows(row).Cells(1)
                Press(g, Keys.Enter)
            End Sub)
        RunScreen(Sub(f)
                      ' Row 1 is the second item in code order, I002.
                      OnDialog(pick(1))
                      f.h_itemcdfm.PerformClick()
                      Assert.Equal("I002", f.itemcdfm.Text)
                      OnDialog(pick(1))
                      f.h_brandcdfm.PerformClick()
                      Assert.Equal("B02", f.brandcdfm.Text)
                      OnDialog(pick(2))
                      f.h_acctcdfm.PerformClick()
                      ' The account list for the branch had three rows, and the third is S001.
                      Assert.Equal({3, "S001"}, {listed, f.acctcdfm.Text})
                      ' Esc closes the list with Cancel, so HelpShow returns the text unchanged
                      ' and I002 stays.
                      OnDialog(Sub(d) Press(d, Keys.Escape))
                      f.h_itemcdfm.PerformClick()
                      Assert.Equal("I002", f.itemcdfm.Text)
                  End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickShowsSourceVoucher()
        ' OnCellDoubleClick is protected, so reflection raises the grid's CellDoubleClick without
        ' a mouse.
        Dim doubleClick = GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        RunScreen(Sub(f)
                      f.cmdShowReport.PerformClick()
                      Dim row = Rows(f).FindIndex(Function(r) r("vochtype") = "WMSOTW")
                      Dim lines As DataTable = Nothing
                      OnDialog(Sub(d) lines = CType(CType(d, HelpGrid).DataGridView1.DataSource, DataTable))
                      doubleClick.Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(1, row)})
                      ' The voucher has one line, of 20, and the header values come through the
                      ' glmast join.
                      Assert.Equal({20D, "SO-1", "C001"}, {lines.Rows.Cast(Of DataRow)().Single()("qty"), lines.Rows(0)("refno"), lines.Rows(0)("corrcode")})
                      ' A header double-click passes 0 and Nothing, as the form's handler reads no cells.
                      Dim header As Form = Nothing
                      OnDialog(Sub(d) header = d)
                      ' Row -1 leads ShowSourceDoc to find no lines and return before creating a
                      ' HelpGrid. The watcher never fires, and RunScreen disposes it.
                      GetType(WMSViewTran).GetMethod("DataGridView1_CellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.DataGridView1, New DataGridViewCellEventArgs(1, -1)})
                      Assert.Null(header)
                  End Sub)
    End Sub

    <Fact>
    Public Sub SelectButtonsCheckBranchesAndLocations()
        RunScreen(Sub(f)
                      f.BranAll.PerformClick()
                      Assert.Equal({0, 1}, Checked(f.BranchList))
                      ' BranDefault goes back to checking only the first branch, as on open.
                      f.BranDefault.PerformClick()
                      Assert.Equal({0}, Checked(f.BranchList))
                      f.LocaAll.PerformClick()
                      Assert.Equal({0, 1}, Checked(f.LocaList))
                      f.LocaNone.PerformClick()
                      Assert.Empty(Checked(f.LocaList))
                  End Sub)
    End Sub

    <Fact>
    Public Sub CloseAndBothExitsCloseTheScreen()
        ' Each closer gets its own RunScreen, because closing the form ends that message loop.
        Dim closers As Action(Of WMSViewTran)() = {Sub(f) f.cmdExt.PerformClick(), Sub(f) f.ExitToolStripMenuItem2.PerformClick(), Sub(f) f.ExitToolStripMenuItem.PerformClick()}
        For Each closer In closers
            RunScreen(Sub(f)
                          closer(f)
                          ' The form is disposed as soon as the click returns, so RunScreen skips
                          ' its own Close.
                          Assert.True(f.IsDisposed)
                      End Sub)
        Next
    End Sub

    <Fact>
    Public Sub EnterMovesOnFromTextComboAndDateButNotCheckBox()
        RunScreen(Sub(f)
                      f.itemcdfm.Focus()
                      ' SendKeys queues the key, and focus moves only after this step returns.
                      ' That is why each check is made in the next step, on the next tick.
                      SendKeys.Send("{ENTER}")
                  End Sub,
                  Sub(f)
                      Assert.Same(f.datefm, f.ActiveControl)
                      SendKeys.Send("{ENTER}")
                  End Sub,
                  Sub(f)
                      Assert.Same(f.dateto, f.ActiveControl)
                      f.stocktypedesc.Focus()
                      ' Enter on the stock type box moves on to the location list.
                      SendKeys.Send("{ENTER}")
                  End Sub,
                  Sub(f)
                      Assert.Same(f.LocaList, f.ActiveControl)
                      f.isHold.Focus()
                      SendKeys.Send("{ENTER}")
                  End Sub,
                  Sub(f) Assert.Same(f.isHold, f.ActiveControl))
    End Sub
End Class
