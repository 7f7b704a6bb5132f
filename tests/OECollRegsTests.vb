''' <summary>
''' The form's jobs, opened as the start sets it up, on rows each test writes to the test database.
''' </summary>
Public Class OECollRegsTests
    ''' <summary>
    ''' Set by OnModal when a dialog callback throws, so the error is checked with
    ''' Assert.Null(Failure) after the dialog closes instead of escaping from a timer tick.
    ''' </summary>
    Private Failure As Exception
    Private ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from these rows and a fresh
    ''' session.
    ''' </summary>
    Public Sub New()
        ' Clears, then seeds. For branch 1 in November only R1 and P1 get listed: R3 is branch 12,
        ' R4 is dated October, and R2 differs from them by the 1 in its last column.
        Db("delete from branches", "delete from glaccts", "delete from glmast", "delete from OEMast",
           "insert into branches values (1,'Main'),(12,'Pune')",
           "insert into glaccts values (1,'C001','Asha Stores'),(1,'C002','Bharat Traders'),(1,'S01','Ravi Sales'),(12,'C009','Pune Mart')",
           "insert into glmast values (1,'JV','10','S01')",
           "insert into OEMast values (1,'CRV','R1','2026-11-10','C001','JV','10',300,200,0,0,500,0)," &
           "(1,'CPV','P1','2026-11-11','C002',null,null,200,0,0,0,200,null)," &
           "(1,'CRV','R2','2026-11-12','C002',null,null,0,100,0,0,100,1)," &
           "(12,'CRV','R3','2026-11-12','C009',null,null,75,0,0,0,75,0)," &
           "(1,'CRV','R4','2026-10-31','C001',null,null,60,0,0,0,60,0)")
        ' Runs after the inserts so dtbranches holds both branches, and restores sAccess and
        ' sReportLimitDays that tests change.
        OEStart.Start.SetSession()
        ' The form opens with these as its period, as the first test checks.
        IO.File.WriteAllText(IO.Path.Combine(sStartupPath, "parameters", "datefm.txt"), "2026-11-01")
        IO.File.WriteAllText(IO.Path.Combine(sStartupPath, "parameters", "dateto.txt"), "2026-11-30")
    End Sub

    ''' <summary>
    ''' Uses its own connection from the settings, so it works before the session is set. Statements
    ''' run in order, and the first failure throws and skips the rest.
    ''' </summary>
    Private Shared Sub Db(ByVal ParamArray aSql() As String)
        Using con As New MySqlConnection(ConfigurationManager.AppSettings("dsnCompStr"))
            con.Open()
            For Each sSql In aSql
                Call New MySqlCommand(sSql, con).ExecuteNonQuery()
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Shows the form modelessly so the test keeps control. DoEvents then runs queued messages,
    ''' such as the Shown event, before the test reads the form.
    ''' </summary>
    Private Shared Function OpenForm() As OECollRegs
        OpenForm = New OECollRegs
        OpenForm.Show()
        Application.DoEvents()
    End Function

    ''' <summary>
    ''' The form waits on its dialogs modally, so a timer acts on the first open window of that
    ''' type, then closes it if it is still open.
    ''' </summary>
    Private Sub OnModal(ByVal sTypeName As String, ByVal act As Action(Of Form))
        ' A Windows Forms timer ticks on the UI thread, so it still fires while a ShowDialog or
        ' message box loop blocks the test.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim w = Application.OpenForms.Cast(Of Form).ToList.Find(Function(o) o.GetType.Name = sTypeName)
                               If w Is Nothing Then Return
                               ' Stopped before act runs, so a later tick can't act on the same
                               ' window again while act pumps messages.
                               t.Dispose()
                               Try
                                   act(w)
                               Catch ex As Exception
                                   Failure = ex
                               End Try
                               ' Act may already have closed the window, as a pick or Save does.
                               ' Otherwise closing it lets ShowDialog return with DialogResult
                               ' Cancel.
                               If w.Visible Then w.Close()
                           End Sub
        t.Start()
    End Sub

    Private Sub OnMsgBox()
        ' Reads the text from the non-public msgbox_text field by reflection, so this works only
        ' where the box is a Form named MessageBoxForm with that field.
        OnModal("MessageBoxForm", Sub(w) Messages.Add(w.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w)))
    End Sub

    ''' <summary>
    ''' Reads raw values, not formatted ones. Convert.ToString gives "" for Nothing or DBNull, as in
    ''' P1's empty SperName.
    ''' </summary>
    Private Shared Function Column(ByVal g As DataGridView, ByVal sName As String) As String()
        Return g.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells(sName).Value)).ToArray
    End Function

    Private Shared Function Texts(ByVal items As IEnumerable) As String()
        Return items.Cast(Of Object).Select(Function(o) o.ToString).ToArray
    End Function

    Private Shared Sub DoubleClickRow(ByVal g As DataGridView, ByVal iRow As Integer)
        ' A picked row is read from CurrentRow, so the row is made current first. Column 1 needs a
        ' column after rowid.
        g.CurrentCell = g.Rows(iRow).Cells(1)
        ' OnCellDoubleClick is protected, so reflection raises CellDoubleClick as a real
        ' double-click on that cell would.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(1, iRow)})
    End Sub

    Private Shared Function Descendants(Of T As Control)(ByVal c As Control) As IEnumerable(Of T)
        ' Walks nested child controls depth-first, so the dialog's combo box and Save button are
        ' found at any depth.
        Return c.Controls.OfType(Of T).Concat(c.Controls.Cast(Of Control).SelectMany(Function(k) Descendants(Of T)(k)))
    End Function

    Private Shared Function HtmlCells(ByVal sRow As String) As String()
        ' Captures each cell's inner HTML and allows attributes on the tag. The lazy .*? keeps a
        ' match inside one cell; since . skips newlines, a cell spanning lines is not matched.
        Return Text.RegularExpressions.Regex.Matches(sRow, "<td[^>]*>(.*?)</td>").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value).ToArray
    End Function

    <Fact>
    Public Sub Start_OpensFormWithTitleBranchesTypesAndSavedDates()
        Using f = OpenForm()
            ' The title joins the menu description, company name, user id and version, with the
            ' values from the test settings.
            Assert.Equal("Collection/Refund Register @ Demo Traders (admin) Ver. 1.0.0.0", f.Text)
            Assert.Equal({"1 - Main", "12 - Pune"}, Texts(f.BranchList.Items))
            Assert.Equal({"1 - Main"}, Texts(f.BranchList.CheckedItems))
            Assert.True(f.BranchList.Visible)
            Assert.Equal({"CRV - Customer Receipts", "CPV - Customer Payments"}, Texts(f.vochtypelist.Items))
            Assert.Equal(#11/1/2026#, f.datefm.Value.Date)
            Assert.Equal(#11/30/2026#, f.dateto.Value.Date)
        End Using
        ' With one branch left, SetSession counts one and the form hides the list, still checking
        ' that branch.
        Db("delete from branches where brancode=12")
        OEStart.Start.SetSession()
        Using f = OpenForm()
            Assert.False(f.BranchList.Visible)
            Assert.Equal({"1 - Main"}, Texts(f.BranchList.CheckedItems))
        End Using
    End Sub

    <Fact>
    Public Sub Show_ListsPeriodReceiptsAndNegatedRefundsWithTotals()
        Using f = OpenForm()
            ' Branch 1, 1 to 30 November: R1 and P1 remain, and rowid renumbers them 1 and 2.
            f.cmdShowReport.PerformClick()
            Dim g = f.DataGridView1
            Assert.Equal({"1", "2"}, Column(g, "rowid"))
            Assert.Equal({"R1", "P1"}, Column(g, "DocNo"))
            Assert.Equal({"Asha Stores", "Bharat Traders"}, Column(g, "PrtyName"))
            Assert.Equal({"Ravi Sales", ""}, Column(g, "SperName"))
            ' P1 is a CPV payment of 200: its cash shows negated as -200.00 and its 200 appears as
            ' RfndAmnt. R1's CollAmnt 500.00 equals its seeded 300 plus 200.
            Assert.Equal({"300.00", "-200.00"}, Column(g, "CollCash"))
            Assert.Equal({"500.00", "0.00"}, Column(g, "CollAmnt"))
            Assert.Equal({"0.00", "200.00"}, Column(g, "RfndAmnt"))
            Assert.Equal(35, g.Columns("BranCode").Width)
            Assert.Equal(DataGridViewContentAlignment.MiddleRight, g.Columns("CollAmnt").DefaultCellStyle.Alignment)
            ' Totals sum the shown rows: CollAmnt 500 + 0 = 500.00 and RfndAmnt 0 + 200 = 200.00.
            Assert.Equal("500.00", f.tec.Text)
            Assert.Equal("200.00", f.tpay.Text)
            Assert.True(f.cmdPrnt.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Show_FiltersByCustomerSalespersonAndTypeAndClearsTotalsOfAnEmptyRun()
        Using f = OpenForm()
            f.acctcdfm.Text = "C002"
            f.cmdShowReport.PerformClick()
            Assert.Equal({"P1"}, Column(f.DataGridView1, "DocNo"))
            f.acctcdfm.Text = ""
            f.spercode.Text = "S01"
            f.cmdShowReport.PerformClick()
            Assert.Equal({"R1"}, Column(f.DataGridView1, "DocNo"))
            f.spercode.Text = ""
            ' Checking only CPV limits the run to that type, while the select-buttons test shows
            ' that with none checked both types are listed.
            f.vochtypelist.SetItemChecked(1, True)
            f.cmdShowReport.PerformClick()
            Assert.Equal({"P1"}, Column(f.DataGridView1, "DocNo"))
            Assert.Equal("200.00", f.tpay.Text)
            ' A December period finds nothing: the grid empties, both totals clear and printing is
            ' disabled.
            f.datefm.Value = #12/1/2026#
            f.dateto.Value = #12/31/2026#
            f.cmdShowReport.PerformClick()
            Assert.Equal(0, f.DataGridView1.RowCount)
            Assert.Equal("", f.tec.Text)
            Assert.Equal("", f.tpay.Text)
            Assert.False(f.cmdPrnt.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Show_RefusesNoBranchAndAStartPastTheReportLimit()
        Using f = OpenForm()
            ' With a 90-day limit, a start 100 days back is refused. The form moves the start to
            ' 89 days back and the end to 30 days after that, and loads no rows.
            sReportLimitDays = 90
            f.datefm.Value = Today.AddDays(-100)
            OnMsgBox()
            f.cmdShowReport.PerformClick()
            Assert.StartsWith("Please dont use date beyond", Messages(0))
            Assert.Equal(Today.AddDays(-89), f.datefm.Value.Date)
            Assert.Equal(Today.AddDays(-59), f.dateto.Value.Date)
            Assert.Null(f.DataGridView1.DataSource)
            ' The moved dates pass; the next message is the branch's.
            OnMsgBox()
            f.cmdShowReport.PerformClick()
            Assert.NotNull(f.DataGridView1.DataSource)
            ' Cleared so the refused run below can be seen to load nothing.
            f.DataGridView1.DataSource = Nothing
            f.BranchList.SetItemChecked(0, False)
            f.cmdShowReport.PerformClick()
            Assert.Equal("Invalid Branch Selection!", Messages(1))
            Assert.Null(f.DataGridView1.DataSource)
        End Using
    End Sub

    <Fact>
    Public Sub Print_PreviewsTheGridWithTotalsUnderTheirColumns()
        Using f = OpenForm()
            OnMsgBox()
            f.cmdPrnt.PerformClick()
            Assert.Equal({"Data not exist for selected criteria"}, Messages.ToArray)
            f.cmdShowReport.PerformClick()
            Dim sPreview As String = Nothing
            ' The preview waits modally, so its title is read by the timer while it is open.
            OnModal("ShowHTMLRpt", Sub(w) sPreview = w.Text)
            f.cmdPrnt.PerformClick()
            Assert.Equal("Collection/Refund Register", sPreview)
            ' ConvertToHtmlFile is private, so it is called by reflection for its HTML. Splitting
            ' on "<tr" leaves the text before the first row at index 0, the header at 1 and the
            ' totals row last.
            Dim aRows = CStr(GetType(OECollRegs).GetMethod("ConvertToHtmlFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)).Split({"<tr"}, StringSplitOptions.None)
            Assert.Equal(13, HtmlCells(aRows(1)).Length)
            ' Cells 9 to 12 fall under CollCard, CollOnline, CollAmnt and RfndAmnt, so the label
            ' sits under CollOnline and each total under its own column.
            Assert.Equal({"", "Total : ", "500.00", "200.00"}, HtmlCells(aRows.Last).Skip(9).ToArray)
            Assert.Equal(13, HtmlCells(aRows.Last).Length)
        End Using
        ' With this access string the print button is hidden; the next test's constructor restores
        ' sAccess.
        sAccess = "1110111"
        Using f = OpenForm()
            Assert.False(f.cmdPrnt.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Export_SavesTheGridToTheChosenFile()
        ' The file gets an .xls name, though the export writes comma-separated lines.
        Dim sFile = IO.Path.Combine(IO.Path.GetTempPath, "oecollregs-export.xls")
        IO.File.Delete(sFile)
        ' The comma makes the export quote this name.
        Db("update glaccts set acctdesc='Bharat Traders, Pune' where acctcode='C002'")
        Using f = OpenForm()
            OnMsgBox()
            f.ExportToExcelToolStripMenuItem.PerformClick()
            Assert.Equal({"No Data Exist to Export!"}, Messages.ToArray)
            f.cmdShowReport.PerformClick()
            ' Replaces the default name in the save dialog with the temp path and clicks Save; a
            ' missing control throws and is kept in Failure.
            OnModal("DialogForm", Sub(w)
                                      Descendants(Of ComboBox)(w).First(Function(c) c.Text = "OECollRegs.xls").Text = sFile
                                      Descendants(Of Button)(w).First(Function(b) b.Text = "Save").PerformClick()
                                  End Sub)
            f.ExportToExcelToolStripMenuItem.PerformClick()
        End Using
        Assert.Null(Failure)
        Dim aLines = IO.File.ReadAllLines(sFile)
        Assert.Equal(3, aLines.Length)
        Assert.Equal("rowid,DocDate,BranCode,DocType,DocNo,PrtyName,SperName,CollCash,CollCheq,CollCard,CollOnline,CollAmnt,RfndAmnt", aLines(0))
        ' Checks from BranCode on, skipping DocDate's formatted text; the name is quoted and
        ' SperName is empty.
        Assert.EndsWith(",1,CPV,P1,""Bharat Traders, Pune"",,-200.00,0.00,0.00,0.00,0.00,200.00", aLines(2))
    End Sub

    <Fact>
    Public Sub Lookups_ReturnThePickedCodeOrKeepTheCurrentOne()
        Using f = OpenForm()
            Dim aCodes As String() = Nothing
            OnModal("frmHelp", Sub(w)
                                   aCodes = Column(CType(w, frmHelp).DataGridView1, "acctcode")
                                   DoubleClickRow(CType(w, frmHelp).DataGridView1, 1)
                               End Sub)
            f.h_acctcdfm.PerformClick()
            ' Only branch 1 accounts are listed, so branch 12's C009 is absent, and row 1 is C002.
            Assert.Equal({"C001", "C002", "S01"}, aCodes)
            Assert.Equal("C002", f.acctcdfm.Text)
            aCodes = Nothing
            OnModal("frmHelp", Sub(w) aCodes = Column(CType(w, frmHelp).DataGridView1, "acctcode"))
            ' F2 opens the same lookup; the timer closes it without a pick, so it returns Cancel
            ' and the field keeps C002.
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.acctcdfm, {New KeyEventArgs(Keys.F2)})
            Assert.Equal(3, aCodes.Length)
            Assert.Equal("C002", f.acctcdfm.Text)
            OnModal("frmHelp", Sub(w)
                                   aCodes = Column(CType(w, frmHelp).DataGridView1, "acctcode")
                                   DoubleClickRow(CType(w, frmHelp).DataGridView1, 0)
                               End Sub)
            f.h_spercode.PerformClick()
            ' The salesperson lookup keeps only accounts named as spercode in glmast, here S01.
            Assert.Equal({"S01"}, aCodes)
            Assert.Equal("S01", f.spercode.Text)
        End Using
        Assert.Null(Failure)
    End Sub

    <Fact>
    Public Sub SelectButtons_SetBranchAndTypeChecks()
        Using f = OpenForm()
            f.BranAll.PerformClick()
            Assert.Equal({"1 - Main", "12 - Pune"}, Texts(f.BranchList.CheckedItems))
            f.cmdShowReport.PerformClick()
            ' With both branches checked, branch 12's R3 follows branch 1's rows.
            Assert.Equal({"R1", "P1", "R3"}, Column(f.DataGridView1, "DocNo"))
            f.BranDefault.PerformClick()
            Assert.Equal({"1 - Main"}, Texts(f.BranchList.CheckedItems))
            f.vochtypeAll.PerformClick()
            Assert.Equal(2, Texts(f.vochtypelist.CheckedItems).Length)
            f.vochtypeNone.PerformClick()
            Assert.Empty(Texts(f.vochtypelist.CheckedItems))
            f.cmdShowReport.PerformClick()
            Assert.Equal({"R1", "P1"}, Column(f.DataGridView1, "DocNo"))
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickRow_ShowsItsSourceDocument()
        Using f = OpenForm()
            f.cmdShowReport.PerformClick()
            Dim aDoc As String() = Nothing
            OnModal("frmHelp", Sub(w) aDoc = {"brancode", "doctype", "docno", "tcollamnt"}.Select(Function(c) Column(CType(w, frmHelp).DataGridView1, c).Single).ToArray)
            ' Row 1 is P1; Single requires its source lookup to return exactly one OEMast row.
            DoubleClickRow(f.DataGridView1, 1)
            Assert.Equal({"1", "CPV", "P1", "200.00"}, aDoc)
        End Using
    End Sub

    <Fact>
    Public Sub CloseAndExits_CloseTheForm()
        ' Each command is tried on a new form; a form shown with Show is disposed when it closes.
        For Each click As Action(Of OECollRegs) In {Sub(f As OECollRegs) f.cmdExt.PerformClick(), Sub(f As OECollRegs) f.ExitToolStripMenuItem2.PerformClick(), Sub(f As OECollRegs) f.ExitToolStripMenuItem.PerformClick()}
            Dim frm = OpenForm()
            click(frm)
            Assert.True(frm.IsDisposed)
        Next
    End Sub

    <Fact>
    Public Sub Enter_MovesToTheNextField()
        Dim f As New OECollRegs
        Dim sActive As String = Nothing
        ' Half a second lets the sent Enter be processed before focus is read and the form closes,
        ' which ends Application.Run.
        Dim t As New Timer With {.Interval = 500}
        AddHandler t.Tick, Sub()
                               t.Dispose()
                               sActive = f.ActiveControl.Name
                               f.Close()
                           End Sub
        AddHandler f.Shown, Sub()
                                f.acctcdfm.Focus()
                                ' SendKeys queues the key for the active window, which is the form
                                ' once it is shown.
                                SendKeys.Send("{ENTER}")
                                t.Start()
                            End Sub
        ' Dialog keys such as Tab are handled only in a message loop, so the form runs as the start runs it.
        Application.Run(f)
        ' Enter moved focus from the customer field to the salesperson field.
        Assert.Equal("spercode", sActive)
    End Sub
End Class
