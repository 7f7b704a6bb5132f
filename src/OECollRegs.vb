' Shows a register of customer receipts (CRV) and refunds (CPV) for a date range, a set of checked
' branches, an optional party account and an optional salesperson code, and prints it as an HTML
' page. On load the form reads the permission flags, restores the last dates used from text files
' and fills the branch and document-type lists. cmdShowReport_Click saves the dates, applies the
' day limit, builds a two-part UNION ALL query, binds the result to the grid and sums receipts and
' refunds into tec and tpay. RefrPrnt then turns the grid and those two totals into HTML through
' ConvertToHtmlFile, so a printout always reflects the last report run. Double-clicking a row
' opens its source document, and the export handlers pass the grid to ExportToCsv.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.IO.StringWriter
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports iTextSharp
Imports iTextSharp.tool
Imports iTextSharp.tool.xml
Imports iTextSharp.text
Imports iTextSharp.text.pdf

''' <summary>
''' Form for the register; most of its state lives in the grid, dtTable and the shared date and
''' branch values it reads and writes.
''' </summary>
Public Class OECollRegs
    Private ActiInit As Integer = 0
    ''' <summary>
    ''' Reset to zero before every report and print run and then tested, so it never stops either
    ''' one here.
    ''' </summary>
    Private misErrors As Integer
    ''' <summary>
    ''' SQL text built by cmdShowReport_Click, kept in a field so it remains after the method
    ''' returns.
    ''' </summary>
    Private mQuery As String
    Private mErrMessage As String
    Private AlowAdd As Boolean
    Private AlowEdt As Boolean
    Private AlowDel As Boolean
    Private AlowPrnt As Boolean
    ''' <summary>
    ''' Result of the last report query; the receipt and refund totals are computed from it.
    ''' </summary>
    Private dtTable As DataTable
    Private AlowExport As Boolean
    Private AlowEmail As Boolean
    ''' <summary>
    ''' Turns Enter into Tab so focus moves to the next field while filling in the criteria.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case msg.WParam.ToInt32
            Case Keys.Enter
                ' Matches the exact runtime type name, so a control derived from TextBox, ComboBox
                ' or DateTimePicker falls to Case Else and gets the default Enter handling.
                Select Case Me.ActiveControl.GetType.Name.ToUpper
                    Case "TextBox".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "ComboBox".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "DateTimePicker".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case Else
                        Return MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function
    Private Sub OECollRegs_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim validFname As String
        Dim sAsmDescription As String = ""
        ' The version in the title comes from the form's own assembly file in sComponentPath; if
        ' that file is absent the title ends with an empty "Ver. ".
        Dim sAsmFile As String = Me.GetType.Assembly.GetName.Name & ".dll"
        If System.IO.File.Exists(sComponentPath & "\" & sAsmFile) Then
            Dim AsVersionInfo = FileVersionInfo.GetVersionInfo(sComponentPath & "\" & sAsmFile)
            sAsmDescription = AsVersionInfo.FileVersion.ToString
        End If
        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") Ver. " & sAsmDescription
        Me.Tag = sFormpara

        ' sAccess is a string of one-character flags by position: 1 add, 2 edit, 3 delete, 4
        ' print, 6 export, 7 email, and position 5 is not read. For example, "1101011" allows
        ' everything except delete. Mid$ past the end of a shorter string returns "", so a missing
        ' position counts as not allowed.
        AlowAdd = Mid$(sAccess, 1, 1) = "1"
        AlowEdt = Mid$(sAccess, 2, 1) = "1"
        AlowDel = Mid$(sAccess, 3, 1) = "1"
        AlowPrnt = Mid$(sAccess, 4, 1) = "1"
        AlowExport = Mid$(sAccess, 6, 1) = "1"
        AlowEmail = Mid$(sAccess, 7, 1) = "1"
        cmdPrnt.Visible = AlowPrnt
        ' Print is always enabled here, so only the Visible setting from AlowPrnt hides it from
        ' users without print rights.
        cmdPrnt.Enabled = True

        ' A missing or unreadable file, or text that will not convert to a date, leaves mdatefm
        ' and mdateto unchanged.
        On Error Resume Next
        validFname = sStartupPath + "\parameters" & "\datefm.txt"
        If IO.File.Exists(validFname) Then
            mdatefm = IO.File.ReadAllText(validFname)
        End If
        validFname = sStartupPath + "\parameters" & "\dateto.txt"
        If IO.File.Exists(validFname) Then
            mdateto = IO.File.ReadAllText(validFname)
        End If
        On Error GoTo 0

        ' This assignment runs outside the error trap, so an out-of-range date in mdatefm or
        ' mdateto raises an error here.
        datefm.Value = mdatefm
        dateto.Value = mdateto

        Dim i As Integer
        ' The list is cleared first, so item index i matches row index i and SetItemCheckState can
        ' use the row index; the user's own branch starts checked.
        With dtbranches
            BranchList.Enabled = True
            BranchList.Items.Clear()
            For i = 0 To .Rows.Count - 1
                BranchList.Items.Add(.Rows(i)("brancode") & " - " & .Rows(i)("brandesc"))
                If .Rows(i)("brancode") = sBranCode Then BranchList.SetItemCheckState(i, CheckState.Checked)
            Next
        End With
        ' With a single branch the list and its buttons are hidden, and the pre-checked own branch
        ' is the only branch used.
        BranchList.Visible = snoofbranches > 1
        BranAll.Visible = snoofbranches > 1
        BranDefault.Visible = snoofbranches > 1

        vochtypelist.Enabled = True
        vochtypelist.Items.Clear()
        ' The first three letters of each item are the document-type codes that
        ' cmdShowReport_Click puts in the query.
        vochtypelist.Items.Add("CRV - Customer Receipts")
        vochtypelist.Items.Add("CPV - Customer Payments")

        vochtypelist.Visible = True
        vochtypeAll.Visible = True
        vochtypeNone.Visible = True
    End Sub

    Private Sub h_acctcdfm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_acctcdfm.Click
        ' Print stays disabled after a lookup until the report is run again, which enables it only
        ' when rows come back.
        cmdPrnt.Enabled = False
        acctcdfm.Text = HelpShow("acctcode", Me.Name, acctcdfm.Text, "acctcode", sBranCode, "")
        acctcdfm.Focus()
    End Sub

    Private Sub acctcdfm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles acctcdfm.KeyDown
        ' F2 runs the same account lookup as the help button, but it does not disable Print.
        If e.KeyCode = Keys.F2 Then
            acctcdfm.Text = HelpShow("acctcode", Me.Name, acctcdfm.Text, "acctcode", sBranCode, "")
            acctcdfm.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs the report: validates the criteria, builds and runs the query, formats the grid, and
    ''' fills the totals that printing relies on.
    ''' </summary>
    Private Sub cmdShowReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowReport.Click
        Dim fromdoctype As String
        Dim icount As Integer
        Dim varname As Object
        Dim vartype As Object

        mdatefm = datefm.Value
        mdateto = dateto.Value

        On Error Resume Next
        ' The dates are written before the day-limit check, so the values entered are stored even
        ' when that check rejects the run.
        IO.File.WriteAllText(sStartupPath & "\parameters" & "\datefm.txt", Format$(mdatefm, sDtQuery))
        IO.File.WriteAllText(sStartupPath & "\parameters" & "\dateto.txt", Format$(mdateto, sDtQuery))
        On Error GoTo 0
        ' The count is the number of days from the start date through today. Example: with a limit
        ' of 90 and a start 100 days back, the count is 101. The start then moves to today minus
        ' 89, the earliest start the limit allows, and the end to 30 days after that, and the
        ' report does not run.
        If sReportLimitDays <> 0 Then
            icount = DateDiff(DateInterval.Day, mdatefm, Now)
            icount = icount + 1
            If icount > sReportLimitDays Then
                mdatefm = Now.AddDays((sReportLimitDays - 1) * -1)
                mdateto = mdatefm.AddDays(30)
                MsgBox("Please dont use date beyond { " & Format$(mdatefm, sDtFormatMMM) & " } ")
                datefm.Value = mdatefm
                dateto.Value = mdateto
                Exit Sub
            End If
        End If

        sbranlist = ""
        ' Val reads the leading number of each "code - name" item; for example, checked items "1 -
        ' Head Office" and "12 - Main" give "1,12".
        For Each varname In BranchList.CheckedItems
            If Len(Trim(sbranlist)) <> 0 Then
                sbranlist = sbranlist & ","
            End If
            sbranlist = sbranlist & Val(varname.ToString)
        Next
        ' With no branch checked the report stops here, so the branch IN filter below is always
        ' present.
        If Not Len(Trim(sbranlist)) > 0 Then
            MsgBox("Invalid Branch Selection!")
            Exit Sub
        End If

        fromdoctype = ""
        ' Builds a quoted list such as 'CRV','CPV'. With none checked it stays empty, no type
        ' filter is added and both halves run; with only CRV checked, the refund half asks for
        ' doctype='CPV' and doctype in('CRV') and returns no rows.
        For Each vartype In vochtypelist.CheckedItems
            If Len(Trim(fromdoctype)) <> 0 Then
                fromdoctype = fromdoctype & ","
            End If
            fromdoctype = fromdoctype & "'" & Trim(Microsoft.VisualBasic.Left(UCase(vartype.ToString), 3)) & "'"
        Next

        misErrors = Nothing
        If misErrors > 0 Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        mQuery = ""
        ' The outer select picks twelve columns from the derived table dt; corrcode and spercode,
        ' which the inner selects also return, are dropped here.
        mQuery = mQuery & "select dt.DocDate,dt.BranCode,dt.DocType,dt.DocNo,dt.PrtyName,dt.SperName,"
        mQuery = mQuery & "dt.CollCash,dt.CollCheq,dt.CollCard,dt.CollOnline,dt.CollAmnt,dt.RfndAmnt "
        mQuery = mQuery & "from ("
        'first union
        mQuery = mQuery & "select a.docdate,a.brancode,a.doctype,a.docno,a.corrcode,c.acctdesc as prtyname,b.spercode,d.acctdesc as spername,"
        mQuery = mQuery & "a.collcash as CollCash,a.collcheq as CollCheq,"
        mQuery = mQuery & "a.collcard as CollCard,a.collonline as CollOnline,"
        ' The first select of a UNION sets the column names, so RfndAmnt is named here even though
        ' this half always leaves it at zero.
        mQuery = mQuery & "a.tcollamnt as CollAmnt,00000000000000.00 as RfndAmnt "
        ' Every table name ends with sYearTag. glmast is matched on the document's refdoctype and
        ' refdocno to find the salesperson, and glaccts supplies the party and salesperson names;
        ' left joins keep documents that have no match, with blank names.
        mQuery = mQuery & "from (((OEMast" & sYearTag & " a "
        mQuery = mQuery & "left join glmast" & sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.refdoctype and b.vochno=a.refdocno) "
        mQuery = mQuery & "left join glaccts" & sYearTag & " c on c.brancode=a.brancode and c.acctcode=a.corrcode) "
        mQuery = mQuery & "left join glaccts" & sYearTag & " d on d.brancode=a.brancode and d.acctcode=b.spercode) "
        ' Cancelled documents are left out; a null iscancel counts as not cancelled.
        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) "
        ' BETWEEN includes both end dates, and the dates are formatted with sDtQuery for the
        ' database.
        mQuery = mQuery & "and a.docdate between '" & Format$(mdatefm, sDtQuery) & "' and '" & Format$(mdateto, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and a.brancode in(" & sbranlist & ") "
        End If
        mQuery = mQuery & "and a.doctype='CRV' "
        If Len(Trim(fromdoctype)) > 0 Then
            mQuery = mQuery & "and a.doctype in(" & fromdoctype & ") "
        End If
        If Not Len(Trim(acctcdfm.Text)) = 0 Then
            ' Both ends of the BETWEEN are the same code, so this is an exact match on corrcode;
            ' the emptiness test trims the text, but the value used is not trimmed.
            mQuery = mQuery & "and a.corrcode between '" & Replace(acctcdfm.Text, "'", "''") & "' and '" & Replace(acctcdfm.Text, "'", "''") & "' "
        End If
        If Len(Trim(spercode.Text)) <> 0 Then
            ' Filtering on b.spercode drops documents that have no matching glmast row, because
            ' their spercode is null.
            mQuery = mQuery & "and b.spercode='" & Replace(Trim(spercode.Text), "'", "''") & "' "
        End If
        'second union
        mQuery = mQuery & "union all "
        ' The refund half negates the payment-method amounts and moves the total into RfndAmnt.
        ' For example, a CPV for 500 in cash shows CollCash -500, CollAmnt 0 and RfndAmnt 500, so
        ' method columns net out while the two totals stay separate.
        mQuery = mQuery & "select a.docdate,a.brancode,a.doctype,a.docno,a.corrcode,c.acctdesc as prtyname,b.spercode,d.acctdesc as spername,"
        mQuery = mQuery & "a.collcash*-1 as CollCash,a.collcheq*-1 as CollCheq,"
        mQuery = mQuery & "a.collcard*-1 as CollCard,a.collonline*-1 as CollOnline,"
        mQuery = mQuery & "0 as CollAmnt,a.tcollamnt as RfndAmnt "
        mQuery = mQuery & "from (((OEMast" & sYearTag & " a "
        mQuery = mQuery & "left join glmast" & sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.refdoctype and b.vochno=a.refdocno) "
        mQuery = mQuery & "left join glaccts" & sYearTag & " c on c.brancode=a.brancode and c.acctcode=a.corrcode) "
        mQuery = mQuery & "left join glaccts" & sYearTag & " d on d.brancode=a.brancode and d.acctcode=b.spercode) "
        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) "
        mQuery = mQuery & "and a.docdate between '" & Format$(mdatefm, sDtQuery) & "' and '" & Format$(mdateto, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and a.brancode in(" & sbranlist & ") "
        End If
        mQuery = mQuery & "and a.doctype='CPV' "
        If Len(Trim(fromdoctype)) > 0 Then
            mQuery = mQuery & "and a.doctype in(" & fromdoctype & ") "
        End If
        If Not Len(Trim(acctcdfm.Text)) = 0 Then
            mQuery = mQuery & "and a.corrcode between '" & Replace(acctcdfm.Text, "'", "''") & "' and '" & Replace(acctcdfm.Text, "'", "''") & "' "
        End If
        If Len(Trim(spercode.Text)) <> 0 Then
            mQuery = mQuery & "and b.spercode='" & Replace(Trim(spercode.Text), "'", "''") & "' "
        End If
        mQuery = mQuery & ") dt "
        ' Sorts by the first four output columns: DocDate, BranCode, DocType, DocNo.
        mQuery = mQuery & "order by 1,2,3,4 "

        dtTable = getdataseq(dsnCompType, dsnCompStr, mQuery)
        ' The grid is bound to the table's default view, so the grid rows and dtTable hold the
        ' same data.
        DataGridView1.DataSource = dtTable.DefaultView
        With DataGridView1
            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            .ColumnHeadersVisible = True
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = True
        End With

        With DataGridView1
            ' Columns are looked up by name, so renaming a select alias without changing this
            ' block makes the lookup fail.
            .Columns("rowid").Width = 35
            .Columns("DocDate").Width = 75
            .Columns("BranCode").Width = 35
            .Columns("DocType").Width = 35
            .Columns("DocNo").Width = 75
            .Columns("PrtyName").Width = 150
            .Columns("SperName").Width = 150
            .Columns("CollCash").Width = 45
            .Columns("CollCash").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("CollCheq").Width = 45
            .Columns("CollCheq").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("CollCard").Width = 65
            .Columns("CollCard").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("CollOnline").Width = 45
            .Columns("CollOnline").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("CollAmnt").Width = 65
            .Columns("CollAmnt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("RfndAmnt").Width = 45
            .Columns("RfndAmnt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        Me.Cursor = Cursors.Default

        ' With no rows a sum is DBNull, which shows as an empty box.
        On Error Resume Next
        ' Totals cover every row of dtTable: tec is total receipts and tpay total refunds;
        ' ConvertToHtmlFile copies both into the footer.
        tec.Text = dtTable.Compute("sum(collamnt)", "").ToString
        tpay.Text = dtTable.Compute("sum(RfndAmnt)", "").ToString
        On Error GoTo 0

        Me.Cursor = Cursors.Default
        ' Print is enabled only when the run returned rows.
        If DataGridView1.RowCount > 0 Then
            cmdPrnt.Enabled = True
        Else
            cmdPrnt.Enabled = False
        End If
    End Sub


    Private Sub cmdPrvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Passes 1, which RefrPrnt handles the same way as 2.
        RefrPrnt(1)
    End Sub

    Private Sub cmdPrnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrnt.Click
        RefrPrnt(2)
    End Sub

    ''' <summary>
    ''' Both 1 and 2 render the grid as HTML in a ShowHTMLRpt dialog; any other value does nothing
    ''' after the empty-grid check.
    ''' </summary>
    Private Sub RefrPrnt(ByVal destout As Integer)
        Dim bodetails As String

        misErrors = Nothing
        If misErrors > 0 Then Exit Sub
        If DataGridView1.Rows.Count <= 0 Then
            Me.Cursor = Cursors.Default
            MsgBox("Data not exist for selected criteria")
            Exit Sub
        End If

        If destout = 1 Or destout = 2 Then
            Me.Cursor = Cursors.Default
            bodetails = ConvertToHtmlFile()
            Me.Cursor = Cursors.Default
            ' The dialog is modal and is disposed once the user closes it.
            With New ShowHTMLRpt
                .WebBrowser1.DocumentText = bodetails
                .ShowDialog()
                .Dispose()
            End With
        End If
    End Sub


    Private Sub OECollRegs_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Close()
    End Sub


    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    ''' <summary>
    ''' Opens the source document of the double-clicked row; a click on the header row has RowIndex
    ''' -1 and is ignored.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Dim sDocNo As String = ""
        Dim sDocType As String = ""
        Dim iBranCode As Integer = 0
        If DataGridView1.RowCount <= 0 Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub

        ' If a cell cannot be read, the branch stays 0 and the type and number stay empty, and
        ' those values are still passed to ShowSourceDoc.
        On Error Resume Next
        With DataGridView1
            iBranCode = .Rows(e.RowIndex).Cells("brancode").Value
            sDocType = .Rows(e.RowIndex).Cells("doctype").Value
            sDocNo = .Rows(e.RowIndex).Cells("docno").Value
        End With

        On Error GoTo 0
        ShowSourceDoc(iBranCode, sDocType, sDocNo)
    End Sub

    ''' <summary>
    ''' Offers a save path named after the form and passes it with the grid to ExportToCsv; nothing
    ''' is written if the dialog is cancelled.
    ''' </summary>
    Private Sub ExportToExcelToolStripMenuItem_Click(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles ExportToExcelToolStripMenuItem.Click
        Dim AsSaveFile As SaveFileDialog

        If DataGridView1.Rows.Count <= 0 Then
            MsgBox("No Data Exist to Export!")
            Exit Sub
        End If

        AsSaveFile = New SaveFileDialog()
        AsSaveFile.Filter = "Excel Documents (*.xls)|*.xls"
        AsSaveFile.FileName = Trim(Me.Name) & ".xls"

        If (AsSaveFile.ShowDialog() = DialogResult.OK) Then
            ExportToCsv(DataGridView1, AsSaveFile.FileName)
        End If
    End Sub

    Private Sub ExitToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem2.Click
        Me.Close()
    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks every branch; there is no matching button that unchecks them all.
    ''' </summary>
    Private Sub BranAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BranAll.Click
        Dim i As Integer

        BranchList.ClearSelected()
        For i = 0 To BranchList.Items.Count - 1
            BranchList.SetItemCheckState(i, CheckState.Checked)
        Next
    End Sub

    Private Sub vochtypeAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vochtypeAll.Click, vochtypeNone.Click
        Dim i As Integer

        ' Select ALL checks every document type, Select None unchecks them all.
        vochtypelist.ClearSelected()
        For i = 0 To vochtypelist.Items.Count - 1
            vochtypelist.SetItemChecked(i, sender Is vochtypeAll)
        Next
    End Sub

    ''' <summary>
    ''' Checks only the user's own branch, sBranCode, and unchecks every other branch.
    ''' </summary>
    Private Sub BranDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BranDefault.Click
        Dim i As Integer

        BranchList.ClearSelected()
        For i = 0 To BranchList.Items.Count - 1
            BranchList.SelectedItem = i
            ' The code before " - " is compared as a number through Val, so a letter code counts
            ' as 0.
            If Val(BranchList.Items(i).ToString) = sBranCode Then
                BranchList.SetItemCheckState(i, CheckState.Checked)
            Else
                BranchList.SetItemCheckState(i, CheckState.Unchecked)
            End If
        Next
    End Sub

    Private Sub DataGridView1_CellContentClick_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub

    ''' <summary>
    ''' Same steps as the Export to Excel menu item.
    ''' </summary>
    Private Sub cmdXLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim AsSaveFile As SaveFileDialog

        If DataGridView1.Rows.Count <= 0 Then
            MsgBox("No Data Exist to Export!")
            Exit Sub
        End If

        AsSaveFile = New SaveFileDialog()
        AsSaveFile.Filter = "Excel Documents (*.xls)|*.xls"
        AsSaveFile.FileName = Trim(Me.Name) & ".xls"

        If (AsSaveFile.ShowDialog() = DialogResult.OK) Then
            ExportToCsv(DataGridView1, AsSaveFile.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Builds the printable page from the grid's visible columns and rows, so it prints exactly
    ''' what the last run displayed, followed by a totals row taken from tec and tpay.
    ''' </summary>
    Private Function ConvertToHtmlFile() As String
        Dim sbody As System.Text.StringBuilder

        sbody = New System.Text.StringBuilder()
        'Adding the Document Header
        sbody.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
        sbody.Append("<head>")
        sbody.Append("<title>")
        sbody.Append("</title>")
        sbody.Append("<style>")
        sbody.Append("p.ex1 {")
        sbody.Append("padding-bottom: 25px;")
        sbody.Append("}")
        sbody.Append("</style>")
        sbody.Append("</head>")
        sbody.Append("<body>")

        'Adding Company Details
        sbody.Append("<br />")
        ' Text from outside the HTML is encoded so characters such as < or & display as text.
        sbody.Append("<center><h1>" & System.Net.WebUtility.HtmlEncode(scompnameprint) & "</center></h1>")
        sbody.Append("<center><h3>Collection/Refund Register</center></h3>")
        ' The period comes from the pickers' current values, which can differ from the dates the
        ' grid was queried with if they were changed after the run.
        sbody.Append("<center><h3>For the Period : " & Format$(datefm.Value, sDTDefaultFMT) & " - " & Format$(dateto.Value, sDTDefaultFMT) & "</center></h3>")
        sbody.Append("<br />")

        sbody.Append("<p class='ex1'>")
        sbody.Append("<table width='100%' align='center' border='1px' cellpadding='5' cellspacing='0' ")
        sbody.Append("style='border: solid 1px blue; font-size: x-small;'>")

        'Adding the Header row.
        sbody.Append("<tr align='center' valign='top'>")
        For iCol As Integer = 0 To DataGridView1.Columns.Count - 1
            If DataGridView1.Columns(iCol).Visible Then
                sbody.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
                sbody.Append(System.Net.WebUtility.HtmlEncode(DataGridView1.Columns(iCol).HeaderText))
                sbody.Append("</td>")
            End If
        Next
        sbody.Append("</tr>")

        'Adding the Data Rows.
        For iRow As Integer = 0 To DataGridView1.Rows.Count - 1
            sbody.Append("<tr align='left' valign='top'>")
            For iCol As Integer = 0 To DataGridView1.Columns.Count - 1
                If DataGridView1.Columns(iCol).Visible Then
                    ' Any column whose name contains DATE is centered and formatted dd-MM-yyyy;
                    ' null or blank cells get a non-breaking space so the cell border still draws.
                    If DataGridView1.Columns(iCol).Name.ToUpper.Contains("DATE") Then
                        sbody.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
                        If IsDBNull(DataGridView1.Rows(iRow).Cells(iCol).Value) = True Then
                            sbody.Append("&nbsp")
                        ElseIf Len(Trim(DataGridView1.Rows(iRow).Cells(iCol).Value)) <= 0 Then
                            sbody.Append("&nbsp")
                        Else
                            sbody.Append(Format(DataGridView1.Rows(iRow).Cells(iCol).Value, "dd-MM-yyyy"))
                        End If
                        sbody.Append("</td>")
                    Else
                        ' Right alignment follows the grid style set in cmdShowReport_Click, so
                        ' the amount columns line up on the right in print as they do on screen.
                        If DataGridView1.Columns(iCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                            sbody.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                        Else
                            sbody.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                        End If

                        If IsDBNull(DataGridView1.Rows(iRow).Cells(iCol).Value) = True Then
                            sbody.Append("&nbsp")
                        ElseIf Len(Trim(DataGridView1.Rows(iRow).Cells(iCol).Value)) <= 0 Then
                            sbody.Append("&nbsp")
                        Else
                            sbody.Append(System.Net.WebUtility.HtmlEncode(Convert.ToString(DataGridView1.Rows(iRow).Cells(iCol).Value)))
                        End If
                        sbody.Append("</td>")
                    End If
                End If
            Next
            sbody.Append("</tr>")
        Next

        ' The footer row has a fixed 13 cells, one for each grid column. "Total :" goes in the 11th
        ' cell, receipts in the 12th (COLLAMNT) and refunds in the 13th (RFNDAMNT).
        sbody.Append("<tr align='center' valign='top'>")
        sbody.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        sbody.Append("</td>")
        sbody.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbody.Append("</td>")
        sbody.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbody.Append("</td>")
        sbody.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbody.Append("</td>")
        sbody.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbody.Append("</td>")
        sbody.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbody.Append("</td>")
        sbody.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbody.Append("</td>")
        sbody.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbody.Append("</td>")
        sbody.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbody.Append("</td>")
        sbody.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbody.Append("</td>")
        sbody.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbody.Append("Total : ")
        sbody.Append("</td>")

        ' The totals are the text in tec and tpay, so they show whatever the last run computed,
        ' including blank when no rows were summed.
        sbody.Append("<td align='center' valign='top' style='border: solid 1px black;'>")
        sbody.Append(System.Net.WebUtility.HtmlEncode(tec.Text))
        sbody.Append("</td>")

        sbody.Append("<td align='right' valign='top' style='border: solid 1px black;'>")
        sbody.Append(System.Net.WebUtility.HtmlEncode(tpay.Text))
        sbody.Append("</td>")
        sbody.Append("</tr>")

        sbody.Append("</table>")
        sbody.Append("</p>")

        sbody.Append("</body>")
        sbody.Append("</html>")
        ConvertToHtmlFile = sbody.ToString()
    End Function

    Private Sub h_spercode_Click(sender As System.Object, e As System.EventArgs) Handles h_spercode.Click
        ' Like the account lookup, choosing a salesperson code disables Print until the report is
        ' run again.
        cmdPrnt.Enabled = False
        spercode.Text = HelpShow("spercode", Me.Name, spercode.Text, "acctcode", sBranCode, "")
        spercode.Focus()
    End Sub
End Class
