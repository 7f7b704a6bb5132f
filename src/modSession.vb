Imports MySql.Data.MySqlClient

''' <summary>
''' The session that the menu sets before it opens a report form, and the shared routines the
''' report forms call.
''' </summary>
Public Module modSession
    Public sComponentPath As String
    Public sStartupPath As String
    Public sMenudesc As String
    Public sCompName As String
    Public scompnameprint As String
    Public sUserId As String
    Public sFormpara As String
    Public sAccess As String
    Public sBranCode As String
    Public sYearTag As String
    Public dsnCompType As String
    Public dsnCompStr As String
    Public sDtQuery As String
    Public sDtFormatMMM As String
    Public sDTDefaultFMT As String
    Public sbranlist As String
    Public mdatefm As Date
    Public mdateto As Date
    Public dtbranches As DataTable
    Public snoofbranches As Integer
    Public sReportLimitDays As Integer

    ''' <summary>
    ''' Runs sQuery on the server that sCompStr names, with aValues as @p0, @p1 ... The first
    ''' column, rowid, numbers the rows from 1.
    ''' </summary>
    Public Function getdataseq(ByVal sCompType As String, ByVal sCompStr As String, ByVal sQuery As String, ByVal ParamArray aValues() As Object) As DataTable
        getdataseq = New DataTable
        With getdataseq.Columns.Add("rowid", GetType(Integer))
            .AutoIncrement = True
            .AutoIncrementSeed = 1
        End With
        Using da As New MySqlDataAdapter(sQuery, sCompStr)
            For i As Integer = 0 To aValues.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@p" & i, aValues(i))
            Next
            da.Fill(getdataseq)
        End Using
    End Function

    ''' <summary>
    ''' Lists the branch's accounts, or for "spercode" its salespersons, and returns sField of the
    ''' row double-clicked; sCurrent when the list is closed without a pick.
    ''' </summary>
    Public Function HelpShow(ByVal sKind As String, ByVal sFormName As String, ByVal sCurrent As String, ByVal sField As String, ByVal sBran As String, ByVal sFilter As String) As String
        Dim sQuery As String = "select acctcode,acctdesc from glaccts" & sYearTag & " where brancode=@p0"
        If sKind = "spercode" Then
            sQuery = sQuery & " and acctcode in(select spercode from glmast" & sYearTag & " where brancode=@p0)"
        End If
        With New frmHelp
            .Text = sKind
            .DataGridView1.DataSource = getdataseq(dsnCompType, dsnCompStr, sQuery & " order by acctcode", sBran)
            If .ShowDialog() = DialogResult.OK Then sCurrent = .DataGridView1.CurrentRow.Cells(sField).Value
            .Dispose()
        End With
        Return sCurrent
    End Function

    ''' <summary>
    ''' Shows the document's OEMast record, read-only.
    ''' </summary>
    Public Sub ShowSourceDoc(ByVal iBranCode As Integer, ByVal sDocType As String, ByVal sDocNo As String)
        With New frmHelp
            .Text = sDocType & " " & sDocNo
            .DataGridView1.DataSource = getdataseq(dsnCompType, dsnCompStr, "select * from OEMast" & sYearTag & " where brancode=@p0 and doctype=@p1 and docno=@p2", iBranCode, sDocType, sDocNo)
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Writes the grid's headers and rows, as shown, to sFileName as comma-separated lines. A value
    ''' that holds a comma or a quote is quoted, its quotes doubled.
    ''' </summary>
    Public Sub ExportToCsv(ByVal dgv As DataGridView, ByVal sFileName As String)
        Dim sLines As New List(Of String)
        Dim Field = Function(v As Object) If(CStr(v) Like "*[,""]*", """" & Replace(v, """", """""") & """", CStr(v))
        sLines.Add(String.Join(",", dgv.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText)))
        For Each r As DataGridViewRow In dgv.Rows
            sLines.Add(String.Join(",", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Field(c.FormattedValue))))
        Next
        IO.File.WriteAllLines(sFileName, sLines)
    End Sub
End Module
