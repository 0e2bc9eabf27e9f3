' Summarises an exposure database, a Jet .mdb file read through OleDb, into three list views and
' prints them on one page. LoadDB fills three lists: ListV1 gets exposure, distinct-patient,
' rejected, deleted, sent and printed counts as a TOTAL row plus one row per calendar month;
' ListV2 gets the same counts per OpTable operator; ListV3 gets counts per reject reason.
' Search_DB rebuilds all three as a single row for a chosen date span. The form load reads year
' titles from aceview.ini and reject reason names from ReTable, and choosing a year switches the
' file and reloads. The fields filepath, totalOP and ReName carry state between these methods, and
' the print handler reads the list texts back and relies on totalOP matching ListV2's rows.
Imports System.IO

Public Class mainForm

    ''' <summary>
    ''' Database file that every connection string in this form is built from: feelAnalysis.mdb at
    ''' load and for the first combo entry, feelAnalysis_&lt;title&gt;.mdb for the other entries.
    ''' </summary>
    Private filepath As String
    ''' <summary>
    ''' Row count of OpTable from the last LoadDB or Search_DB; it bounds the operator loop there
    ''' and also fixes how many rows and grid lines the print handler draws for ListV2.
    ''' </summary>
    Private totalOP As Integer
    ''' <summary>
    ''' Reject reason names from ReTable, filled from index 0 at form load; slots 0 to 8 are sent as
    ''' the RejectCom parameter, and unfilled slots stay Nothing and are sent as an empty string.
    ''' </summary>
    Private ReName(100) As String

    'LoadDatabase
    Public Function LoadDB() As Boolean
        'Declare Variables
        Dim oleDBCon As New OleDb.OleDbConnection
        ' Rebuilds all three lists from the file named by filepath, running each count as its own
        ' query. Any exception shows its message and ends the application through End, so the
        ' method either finishes every section or the program stops; only on success does it set
        ' Label4 and enable Button1 to Button3.
        Dim cnt As Integer
        Dim n As Integer

        'Total , Month total
        Dim sqlName As String
        ' One row buffer reused for every ListV1 and ListV2 row: index 0 is the label, 1 to 6 the
        ' formatted counts. Each query overwrites only its own slot, so a row is current only
        ' because all six queries run before it is built.
        Dim dbItem() As String = {"", "", "", "", "", "", ""}
        Dim dataItem As ListViewItem            'DataList

        'Operator
        Dim opCnt As Integer                    'Operator number
        Dim opItem() As String
        Dim dataItem2 As ListViewItem           'DataList

        'Reject Listview
        Dim Rcnt As Integer
        Dim rejectCnt As Integer
        Dim rejectItem() As String
        Dim dataItem3 As ListViewItem

        'Connetion Seting
        oleDBCon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & filepath & ";" & _
                                    "Password=;User ID="
        'Renewal DataList
        ListV1.Items.Clear()
        ' All three lists are emptied first so a reload, year change or search never appends to
        ' the previous rows.
        ListV2.Items.Clear()
        ListV3.Items.Clear()


        '***********************************************************
        'Acquisition Total
        Try
            ' Close on a connection that is not open does nothing, while Open on an open one
            ' throws, so Close then Open yields an open connection whatever state an earlier
            ' section left.
            oleDBCon.Close()
            oleDBCon.Open()

            'Total Patient Number
            If oleDBCon.State = ConnectionState.Open Then
                ' Count(*) always returns exactly one row, so the While body runs once and the
                ' slot gets a value, 0 for an empty table.
                sqlName = "Select Count(*) From ExpTable"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    ' Zero decimals with digit grouping on: a count of 12345 becomes 12,345 with
                    ' the current culture's separator. The print handler later reads these strings
                    ' back from the list and draws them as they are.
                    dbItem(1) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                End While
                dr.Close()
            End If

            If oleDBCon.State = ConnectionState.Open Then
                ' Distinct patients are counted through a subquery, since Access SQL has no
                ' Count(Distinct ...); slot 2 is the number of different PatID values and never
                ' exceeds slot 1.
                sqlName = "Select count(*) From (Select distinct PatID from ExpTable)"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    dbItem(2) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                End While
                dr.Close()
            End If

            'Total Reject Image
            If oleDBCon.State = ConnectionState.Open Then
                ' Slots 3 to 6 hold the rejected, deleted, sent and printed counts in that order,
                ' which is the order of ListV1's columns after the label.
                sqlName = "Select Count(*) From ExpTable where (RejectImg = TRUE)"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    dbItem(3) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                End While
                dr.Close()
            End If

            'Total Delete Image
            If oleDBCon.State = ConnectionState.Open Then
                sqlName = "Select Count(*) From ExpTable where (DeleteImg = TRUE)"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    dbItem(4) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                End While
                dr.Close()
            End If

            'TotalSend
            If oleDBCon.State = ConnectionState.Open Then
                sqlName = "Select Count(*) From ExpTable where (DSend = TRUE)"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    dbItem(5) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                End While
                dr.Close()
            End If

            'TotalPrint
            If oleDBCon.State = ConnectionState.Open Then
                sqlName = "Select Count(*) From ExpTable where (DPrint = TRUE)"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    dbItem(6) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                End While
                dr.Close()
            End If

            ' Closed before the month loop, which reopens and closes the connection for each of
            ' its twelve passes.
            oleDBCon.Close()

            'DataList Input 
            dbItem(0) = "TOTAL"
            ' The TOTAL row is built from slots 0 to 6 and coloured red; the print handler also
            ' draws row 0 in red, so TOTAL must stay the first item.
            dataItem = New ListViewItem(dbItem(0))

            For cnt = 1 To dbItem.Length - 1
                dataItem.SubItems.Add(dbItem(cnt))

            Next
            dataItem.ForeColor = Color.Red
            ListV1.Items.Add(dataItem)

            '****************************************************************************
            'Acqusition 1 ~ 12 Month Data
            For n = 1 To 12

                oleDBCon.Close()
                oleDBCon.Open()

                'Total Patient Number
                If oleDBCon.State = ConnectionState.Open Then
                    ' Month() ignores the year, so a month row counts every record of that month
                    ' stored in the file; n is an Integer from 1 to 12, so the concatenated text
                    ' is always a plain number.
                    sqlName = "Select Count(*) From ExpTable where Month(AcqDateTime) = " & n.ToString
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        dbItem(1) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select count(*) From (Select distinct PatID from ExpTable where Month(AcqDateTime) = " & n.ToString & ")"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        dbItem(2) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'Total Reject Image
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where (RejectImg = TRUE) AND Month(AcqDateTime) = " & n.ToString
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        dbItem(3) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'Total Delete Image
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where (DeleteImg = TRUE) AND Month(AcqDateTime) = " & n.ToString
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        dbItem(4) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'TotalSend
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where (DSend = TRUE) AND Month(AcqDateTime) = " & n.ToString
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        dbItem(5) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'TotalPrint
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where (DPrint = TRUE) AND Month(AcqDateTime) = " & n.ToString
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        dbItem(6) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                oleDBCon.Close()

                'DataList
                dbItem(0) = MonthName(n, False)
                ' MonthName(n, False) gives the full localized name, e.g. n = 3 gives March in an
                ' English culture; month rows keep the list's default colour.
                dataItem = New ListViewItem(dbItem(0))

                ' A fixed 6, equal to dbItem.Length - 1 used for the TOTAL row, so every ListV1
                ' row has seven cells.
                For cnt = 1 To 6
                    dataItem.SubItems.Add(dbItem(cnt))
                Next

                ListV1.Items.Add(dataItem)
            Next
            ListV1.Refresh()

        Catch ex As Exception
            ' End stops the whole application right after the message, so no later section runs
            ' after a failure here.
            MsgBox(ex.Message)
            oleDBCon.Close()
            End
        End Try

        '*******************************************************************************************
        'Operator
        ' Room for 1001 operator names, indices 0 to 1000. A longer OpTable raises
        ' IndexOutOfRangeException in the read loop below, which the Catch turns into a message
        ' box and program exit.
        opItem = New String(1000) {}

        ' The connection opened below stays open through the whole operator loop and is closed
        ' only after the last row.
        Try
            oleDBCon.Close()
            oleDBCon.Open()

            'How Many Operator in OpTable
            If oleDBCon.State = ConnectionState.Open Then
                sqlName = "Select count(*) From OpTable"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    ' The count is taken before the names are read; the loop below runs to totalOP
                    ' - 1, so if the two reads disagree, missing slots are Nothing and go out as
                    ' empty strings.
                    totalOP = CInt(dr(0))
                End While
                dr.Close()
            End If

            If oleDBCon.State = ConnectionState.Open Then
                sqlName = "Select Operator From OpTable"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                Dim cntOP As Integer
                cntOP = 0
                While dr.Read
                    ' Slots fill from 0 in the order the reader returns rows; with no ORDER BY
                    ' this is the order Jet gives, and it becomes ListV2's row order.
                    opItem(cntOP) = dr.GetString(0)
                    cntOP = cntOP + 1
                End While
                dr.Close()
            End If

            ' One ListV2 row per OpTable entry, each costing six queries; 20 operators means 120
            ' queries on this connection.
            For opCnt = 0 To totalOP - 1
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where OpName = ?"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    ' OleDb parameters are positional: the name "?" is ignored and the value binds
                    ' to the single ? marker. If(..., "") turns an unfilled slot into an empty
                    ' string, which matches only rows whose OpName is empty.
                    comm.Parameters.AddWithValue("?", If(opItem(opCnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        dbItem(1) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select count(*) From (Select distinct PatID from ExpTable where OpName = ?)"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    comm.Parameters.AddWithValue("?", If(opItem(opCnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        dbItem(2) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'Total Reject Image
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where (RejectImg = TRUE) AND OpName = ?"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    comm.Parameters.AddWithValue("?", If(opItem(opCnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        dbItem(3) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'Total Delete Image
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where (DeleteImg = TRUE) AND OpName = ?"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    comm.Parameters.AddWithValue("?", If(opItem(opCnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        dbItem(4) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'TotalSend
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where (DSend = TRUE) AND OpName = ?"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    comm.Parameters.AddWithValue("?", If(opItem(opCnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        dbItem(5) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'TotalPrint
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where (DPrint = TRUE) AND OpName = ?"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    comm.Parameters.AddWithValue("?", If(opItem(opCnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        dbItem(6) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'DataList
                dbItem(0) = opItem(opCnt)
                ' No TOTAL row is added to ListV2, so its item count equals totalOP, which the
                ' print handler depends on when drawing the operator grid.
                dataItem2 = New ListViewItem(dbItem(0))

                For cnt = 1 To dbItem.Length - 1
                    dataItem2.SubItems.Add(dbItem(cnt))
                Next

                ListV2.Items.Add(dataItem2)

            Next
            oleDBCon.Close()
            ListV2.Refresh()

        Catch ex As Exception
            MsgBox(ex.Message)
            oleDBCon.Close()
            End
        End Try

        '****************************************************************************
        ' Reject List
        rejectCnt = 9                                       ' Notice: Remember Change when rejectcnt is changed 
        ' Eleven slots, 0 to 10: slot 0 is the label and slots 1 to 9 take the nine reason counts;
        ' slot 10 is never written.
        rejectItem = New String(10) {}

        Try
            oleDBCon.Close()
            ' This connection serves the TOTAL row and all twelve month rows and is closed only
            ' after the month loop.
            oleDBCon.Open()

            'Rejected Total
            For Rcnt = 0 To 8
                ' Reason Rcnt fills column Rcnt + 1, so column k + 1 counts records whose
                ' RejectCom equals the k-th ReTable name; with five ReTable rows, columns 6 to 9
                ' count records whose RejectCom is empty.
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where RejectCom = ?"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    comm.Parameters.AddWithValue("?", If(ReName(Rcnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader

                    While dr.Read
                        rejectItem(Rcnt + 1) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While

                    dr.Close()
                End If
            Next

            'DataList Input 
            rejectItem(0) = "TOTAL"
            dataItem3 = New ListViewItem(rejectItem(0))

            ' rejectCnt is 9, so each row gets subitems 1 to 9 and has ten cells, matching the ten
            ' ListV3 columns the print handler reads.
            For cnt = 1 To rejectCnt
                dataItem3.SubItems.Add(rejectItem(cnt))
            Next

            dataItem3.ForeColor = Color.Red
            ListV3.Items.Add(dataItem3)

            '***********************************
            'Rejected 1~12 Month 
            For n = 1 To 12

                'Rejected Total
                For Rcnt = 0 To 8

                    If oleDBCon.State = ConnectionState.Open Then
                        ' The reason binds to the one ? marker while the month is concatenated as
                        ' a number; twelve months by nine reasons make 108 queries here.
                        sqlName = "Select Count(*) From ExpTable where RejectCom = ? AND Month(AcqDateTime) = " & n.ToString
                        Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                        comm.Parameters.AddWithValue("?", If(ReName(Rcnt), ""))
                        Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader

                        While dr.Read
                            ' rejectItem is reused between months; each pass rewrites slots 1 to 9
                            ' before its row is built.
                            rejectItem(Rcnt + 1) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                        End While

                        dr.Close()
                    End If

                Next


                'DataList
                rejectItem(0) = MonthName(n, False)
                dataItem3 = New ListViewItem(rejectItem(0))

                For cnt = 1 To rejectCnt                                        '(**)
                    dataItem3.SubItems.Add(rejectItem(cnt))
                Next


                ' Month rows are set to black explicitly; only the TOTAL row is red.
                dataItem3.ForeColor = Color.Black
                ListV3.Items.Add(dataItem3)

            Next
            oleDBCon.Close()
            ListV3.Refresh()

        Catch ex As Exception
            MsgBox(ex.Message)
            oleDBCon.Close()
            End
        End Try

        ' Reached only when every section succeeded, since each Catch ends the program.
        Label4.Text = "Data Loaded"
        Button1.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
        oleDBCon.Close()

    End Function
    'FormLoad
    Private Sub mainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Reads the year list from aceview.ini, selects the first entry (which loads data), sets
        ' the pickers, and then reads the reject reason names that label ListV3's columns.
        Dim strline, strtitle As String
        Dim str() As String
        Dim yCnt As Integer
        ' Room for up to 31 year titles from the ini file.
        Dim yTitle() As String = New String(30) {}
        Dim n As Integer

        'Temporal Use
        filepath = "feelAnalysis.mdb"

        '********************************************************************
        'Open an aceview ini file
        Dim oRead As StreamReader = My.Computer.FileSystem.OpenTextFileReader("aceview.ini")
        ' The ini file is opened relative to the working directory; Finally closes the reader even
        ' when parsing throws, but the exception still leaves this handler.
        Try

            'Load Data 
            While oRead.Peek >= 0
                strline = oRead.ReadLine
                ' Only the line right after [ANALYSIS] is checked for a CNT=k key
                ' (case-insensitive); if it is anything else, scanning simply continues with the
                ' next lines.
                If strline = "[ANALYSIS]" Then
                    strline = oRead.ReadLine
                    str = Split(strline, "=")
                    strtitle = str(0).ToUpper

                    If strtitle = "CNT" Then
                        ' k comes from the text after '='; each of the next k lines supplies a
                        ' title as the part between its first and second '=', so a title
                        ' containing '=' is cut there.
                        yCnt = str(1)
                        For n = 0 To yCnt - 1
                            strline = oRead.ReadLine
                            str = Split(strline, "=")
                            yTitle(n) = str(1)
                        Next

                        ' Titles are added last first: with titles A, B, C in file order the combo
                        ' lists C, B, A, and index 0 is the last title in the file.
                        For n = 1 To yCnt
                            yearCombo.Items.Add(yTitle(yCnt - n))
                        Next

                    End If
                End If
            End While
        Finally
            oRead.Close()
        End Try
        ' Moving the index from -1 to 0 raises yearCombo_SelectedIndexChanged, which sets
        ' filepath, runs LoadDB and fixes the pickers' range; this happens before ReName is filled
        ' below, so that first load sends empty names for every reason. With no titles in the
        ' combo this line throws.
        yearCombo.SelectedIndex = 0

        'Today, or the year's end when the newest title is not this year
        Dim startDate As Date
        ' SelectedItem is the title text, converted implicitly to the year number DateSerial
        ' needs; a non-numeric title throws here.
        startDate = DateSerial(yearCombo.SelectedItem, 1, 1)

        DateTimePicker_From.Value = startDate
        DateTimePicker_To.Value = If(Today.Year = startDate.Year, Today, DateTimePicker_To.MaxDate)

        '*****************************************************************
        Dim oleDBCon As New OleDb.OleDbConnection
        Dim sqlName As String
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        Dim drs As DataRow()
        Dim n2 As Integer

        'Connetion Seting
        oleDBCon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & filepath & ";" & _
                                    "Password=;User ID="
        ' A separate connection for the ReTable read; the adapter fills dt while it is open and it
        ' is closed right after.
        oleDBCon.Close()
        oleDBCon.Open()

        'ReTable
        If oleDBCon.State = ConnectionState.Open Then
            ' ReContent supplies the reason names; their order decides both the RejectCom values
            ' queried and the ListV3 header order.
            sqlName = "Select ReContent From ReTable"
            da = New OleDb.OleDbDataAdapter
            da.SelectCommand = New OleDb.OleDbCommand(sqlName, oleDBCon)
            dt = New DataTable
            da.Fill(dt)
            oleDBCon.Close()

            ' Select with no filter returns every row in table order, which decides the ReName
            ' index, and so the ListV3 column, of each reason.
            drs = dt.Select
            For n2 = 0 To drs.Length - 1
                ReName(n2) = drs(n2)(0).ToString    'Set Name

                'Make generic
                ListV3.Columns.Add(New ColumnHeader)
                ' Columns.Add appends, so the new header sits at index n2 + 1 only because ListV3
                ' already holds exactly one column, the label, before the loop; ReName(n2) and
                ' column n2 + 1 then describe the same reason.
                ListV3.Columns(n2 + 1).Text = ReName(n2)
                ListV3.Columns(n2 + 1).TextAlign = HorizontalAlignment.Center
                ListV3.Columns(n2 + 1).Width = 120
            Next
        End If

    End Sub

    ''' <summary>
    ''' One-shot: the timer disables itself before loading. Label4.Update repaints the label at
    ''' once, since LoadDB blocks the UI thread until it returns.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Label4.Text = "Plsease Wait, Data Loading"
        Label4.Update()
        LoadDB()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Attaching PrintDocument1 to both dialogs makes their printer and page choices apply to
        ' the document the preview renders.
        PrintDialog1.Document = PrintDocument1
        PageSetupDialog1.Document = PrintDocument1

        With PrintDialog1
            .AllowPrintToFile = False
            .AllowSelection = False
            .AllowSomePages = False
        End With

        ' OK opens a preview rather than printing; the preview raises PrintPage to render, and
        ' printing from it uses the settings chosen in this dialog.
        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK _
        Then
            With PrintPreviewDialog1
                .Refresh()              'Clear Cache
                .Document = PrintDocument1    'Set the document
                .ShowDialog()         'Show the dialog
            End With
        End If

    End Sub

    ''' <summary>
    ''' Switches the data file to the chosen year and reloads, then limits both pickers to that
    ''' year's 1 January to 31 December and selects the whole year.
    ''' </summary>
    Private Sub yearCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yearCombo.SelectedIndexChanged

        Dim selYear As String = yearCombo.SelectedItem

        ' Entries after the first read feelAnalysis_<title>.mdb, e.g. title T gives
        ' feelAnalysis_T.mdb; index 0 reads feelAnalysis.mdb.
        If yearCombo.SelectedIndex >= 1 Then
            filepath = "feelAnalysis_" & selYear & ".mdb"
            Label4.Text = "Please Wait, Data Loading"
            Label4.Update()
            LoadDB()

            ' Widens both ranges to 100 years each side first, because a DateTimePicker rejects a
            ' MaxDate below its current MinDate; without this, moving to an earlier year would
            ' throw when MaxDate drops below the later year's 1 January.
            DateTimePicker_From.MinDate = DateSerial(yearCombo.SelectedItem - 100, 1, 1)
            DateTimePicker_To.MinDate = DateSerial(yearCombo.SelectedItem - 100, 1, 1)
            DateTimePicker_From.MaxDate = DateSerial(yearCombo.SelectedItem + 100, 1, 1)
            DateTimePicker_To.MaxDate = DateSerial(yearCombo.SelectedItem + 100, 1, 1)

            Dim startDate As Date
            Dim endDate As Date
            startDate = DateSerial(yearCombo.SelectedItem, 1, 1)
            endDate = DateSerial(yearCombo.SelectedItem, 12, 31)

            ' With the wide range in place, MaxDate and then MinDate can be narrowed in this order
            ' without crossing each other.
            DateTimePicker_From.MaxDate = endDate
            DateTimePicker_To.MaxDate = endDate
            DateTimePicker_From.MinDate = startDate
            DateTimePicker_To.MinDate = startDate

            DateTimePicker_From.Value = startDate
            DateTimePicker_To.Value = endDate

        ElseIf yearCombo.SelectedIndex = 0 Then
            ' This branch sets MaxDate before MinDate with no widening step, so it relies on the
            ' current MinDate being no later than this year's 31 December, as holds when index 0
            ' is the newest year.
            filepath = "feelAnalysis.mdb"
            Label4.Text = "Please Wait, Data Loading"
            Label4.Update()
            LoadDB()

            Dim startDate As Date
            Dim endDate As Date
            startDate = DateSerial(yearCombo.SelectedItem, 1, 1)
            endDate = DateSerial(yearCombo.SelectedItem, 12, 31)

            DateTimePicker_From.MaxDate = endDate
            DateTimePicker_To.MaxDate = endDate
            DateTimePicker_From.MinDate = startDate
            DateTimePicker_To.MinDate = startDate

            DateTimePicker_From.Value = startDate
            DateTimePicker_To.Value = endDate

        End If

    End Sub

    ''' <summary>
    ''' Draws the three lists as grids on one page in hundredths of an inch, the printer Graphics
    ''' default unit that PaperSize also uses; HasMorePages is never set, so anything past the page
    ''' bottom is cut off.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim RowSpacing As Integer = 20        'List Height Variable
        Dim pWidth, pHeight As Integer       'A4 Paper width, height
        Dim allWidth, allHeight As Integer
        Dim StrTemp() As String
        Dim lWidth As Integer                'ColumnWidth
        Dim StartX As Integer
        Dim StartY As Integer
        Dim myPen As Pen
        Dim tStr As String
        Dim ind As Integer
        Dim myFont As Font
        Dim startY2 As Integer
        Dim myRecty As RectangleF           'Retain Rectangle
        Dim strFormat As StringFormat       'String Setting
        Dim t1Str As String
        Dim DetailFont As Font
        Dim sx, sy As Single

        '*******************************
        'Get A4 Paper Size
        pWidth = e.PageSettings.PaperSize.Width
        pHeight = e.PageSettings.PaperSize.Height
        allWidth = pWidth
        allHeight = pHeight

        'Draw Top Line & Date, title
        StartX = 50
        StartY = 50
        myPen = New Pen(Color.DarkGray, 5)
        ' Top rule, 5 units thick, across the page between 50-unit margins.
        e.Graphics.DrawLine(myPen, StartX, StartY, allWidth - StartX, StartY)
        myFont = New Font("Calibri", 15, FontStyle.Bold)

        ' The heading's date span is read from the two pickers at print time, whichever method
        ' last filled the lists.
        t1Str = FormatDateTime(DateTimePicker_From.Value, DateFormat.ShortDate) & " - " & FormatDateTime(DateTimePicker_To.Value, DateFormat.ShortDate)
        e.Graphics.DrawString(t1Str & ", Exposured Anlaysis", myFont, Brushes.Black, StartX, 20)

        myFont = New Font("Calibri", 12, FontStyle.Bold)
        e.Graphics.DrawString("Exposured Analysis", myFont, Brushes.Black, StartX, 60)

        'List View ---------------------------------------------------------------
        StartY = 85
        ' Column width is a tenth of the printable width: on A4, 827 wide, (827 - 100) / 10 =
        ' 72.7, rounded to 73 on assignment to the Integer.
        lWidth = (allWidth - (StartX * 2)) / 10
        allHeight = allHeight - (StartY * 2)

        myPen = New Pen(Color.DarkGray, 1)

        'Colmns()
        ind = ListV1.Items.Count                      'Make Row Height
        ' ind + 2 horizontal lines cover ind rows plus the header: with LoadDB's 13 rows, 15 lines
        ' at 85, 105, ..., 365, each seven columns wide.
        For cnt = 1 To ind + 2
            e.Graphics.DrawLine(myPen, StartX, StartY, StartX + lWidth * 7, StartY)
            StartY = StartY + RowSpacing
        Next

        'Rows
        For cnt = 0 To 7
            ' Eight vertical lines bound seven columns, each running from y 85 down to 85 + (ind +
            ' 1) * 20, the last horizontal line.
            e.Graphics.DrawLine(myPen, StartX, 85, StartX, 85 + ((ind + 1) * RowSpacing))
            StartX = StartX + lWidth
        Next

        'Write Columns
        StartX = 50
        StartY = 88
        strFormat = New StringFormat
        strFormat.Alignment = StringAlignment.Center
        myRecty = New RectangleF()

        DetailFont = New Font("Calibri", 9, FontStyle.Bold)
        For cnt = 0 To 6
            ' ColumnHeader.ToString has the form "ColumnHeader: Text: name", so the third
            ' colon-separated piece is the header text with a leading space; a header containing a
            ' colon prints only up to that colon.
            tStr = ListV1.Columns(cnt).ToString
            StrTemp = Split(tStr, ":")

            sx = StartX + (cnt * lWidth)                     'Insert Column Name
            sy = StartY
            ' Each text box is 2 units smaller than its grid cell and centred by strFormat.
            myRecty = New RectangleF(New PointF(sx, sy), New SizeF(lWidth - 2, RowSpacing - 2))
            e.Graphics.DrawString(StrTemp(2), DetailFont, Brushes.Black, myRecty, strFormat)
        Next

        'Write Rows
        StartX = 50
        StartY = StartY + RowSpacing

        For Row = 0 To ind - 1

            For cnt = 0 To 6
                ' ListViewSubItem.ToString has the form "ListViewSubItem: {text}", so splitting at
                ' "{" and then "}" recovers the cell text; "{1,234}" yields 1,234.
                tStr = ListV1.Items(Row).SubItems(cnt).ToString
                StrTemp = Split(tStr, "{")
                StrTemp = Split(StrTemp(1), "}")

                'Draw Rectangle Month
                sx = StartX + (cnt * lWidth)
                sy = StartY + (RowSpacing * Row)
                myRecty = New RectangleF(New PointF(sx, sy), New SizeF(lWidth - 2, RowSpacing - 2))

                ' Row 0 is the TOTAL or User Define row and is drawn red and bold, matching its
                ' colour in the list.
                If Row = 0 Then
                    DetailFont = New Font("Calibri", 9, FontStyle.Bold)        'Make Font  
                    e.Graphics.DrawString(StrTemp(0), DetailFont, Brushes.Red, myRecty, strFormat)   'Write Total Line
                Else
                    DetailFont = New Font("Calibri", 9, FontStyle.Regular)     'Make Font  
                    e.Graphics.DrawString(StrTemp(0), DetailFont, Brushes.Black, myRecty, strFormat) 'Write Row
                End If

            Next
        Next
        ' sy still holds the top of the last row drawn, so the next heading sits 25 units below
        ' it.
        e.Graphics.DrawString("Exposured Analysis by Opeator", myFont, Brushes.Black, StartX, sy + 25)

        'List View ---------------------------------------------------------------------
        StartX = 50
        StartY = sy + 50

        lWidth = (allWidth - (StartX * 2)) / 10           'The number of object in listview
        allHeight = allHeight - (StartY * 2)

        ' startY2 keeps the grid top so the vertical lines can start there after the horizontal
        ' loop has moved StartY down.
        startY2 = StartY                                'Store the MainLis
        'Colmns()
        For cnt = 0 To totalOP + 1
            e.Graphics.DrawLine(myPen, StartX, StartY, StartX + lWidth * 8, StartY)
            StartY = StartY + RowSpacing
        Next

        StartY = startY2
        For cnt = 0 To 7
            ' At cnt = 1 x moves one extra column before drawing, so lines fall at 50, 50 + 2w, 50
            ' + 3w, ..., 50 + 8w (w = lWidth) and the first cell is two columns wide for the name;
            ' the line at 50 + 2w is drawn twice.
            If cnt = 1 Then
                StartX = StartX + lWidth
                e.Graphics.DrawLine(myPen, StartX, StartY, StartX, StartY + ((totalOP + 1) * RowSpacing))
            End If

            e.Graphics.DrawLine(myPen, StartX, StartY, StartX, StartY + ((totalOP + 1) * RowSpacing))
            StartX = StartX + lWidth
        Next

        'Write Columns
        StartX = 50
        StartY = sy + 50 + 3
        DetailFont = New Font("Calibri", 9, FontStyle.Bold)

        For cnt = 0 To 6
            tStr = ListV2.Columns(cnt).ToString
            StrTemp = Split(tStr, ":")
            sy = StartY
            ' Column 0 gets a double-width box at x 50; the others shift right by one column, so
            ' column c starts at 50 + (c + 1) * w.
            If cnt = 0 Then
                sx = StartX + (cnt * lWidth)                      'Insert Firt Column Name
                myRecty = New RectangleF(New PointF(sx, sy), New SizeF(lWidth * 2 - 2, RowSpacing - 2))
            Else
                sx = StartX + ((cnt + 1) * lWidth)
                myRecty = New RectangleF(New PointF(sx, sy), New SizeF(lWidth - 2, RowSpacing - 2))
            End If

            e.Graphics.DrawString(StrTemp(2), DetailFont, Brushes.Black, myRecty, strFormat)

        Next

        'Write Rows
        StartX = 50
        StartY = StartY + RowSpacing

        ' Rows are counted with totalOP rather than ListV2.Items.Count, so both must agree; LoadDB
        ' and Search_DB each add exactly totalOP items.
        For Row = 0 To totalOP - 1

            For cnt = 0 To 6
                tStr = ListV2.Items(Row).SubItems(cnt).ToString
                StrTemp = Split(tStr, "{")
                StrTemp = Split(StrTemp(1), "}")

                'Draw Rectangle Month
                sy = StartY + (RowSpacing * Row)

                If cnt = 0 Then
                    sx = StartX + (cnt * lWidth)                      'Insert Firt Column Value
                    myRecty = New RectangleF(New PointF(sx, sy), New SizeF(lWidth * 2 - 2, RowSpacing - 2))
                Else
                    sx = StartX + ((cnt + 1) * lWidth)
                    myRecty = New RectangleF(New PointF(sx, sy), New SizeF(lWidth - 2, RowSpacing - 2))
                End If

                DetailFont = New Font("Calibri", 9, FontStyle.Regular)     'Make Font  
                e.Graphics.DrawString(StrTemp(0), DetailFont, Brushes.Black, myRecty, strFormat)

            Next
        Next
        ' Placed 25 below the last operator row; with totalOP = 0 sy is still the header line's
        ' top.
        e.Graphics.DrawString("Rejected Analysis", myFont, Brushes.Black, StartX, sy + 25)

        'List View ---------------------------------------------------------------------
        StartX = 50
        StartY = sy + 50
        lWidth = (allWidth - (StartX * 2)) / 10
        allHeight = allHeight - (StartY * 2)

        startY2 = StartY

        ' The reject grid's height uses ind, still ListV1's item count here; ind switches to
        ' ListV3's count only for the text rows below. Both lists hold 13 rows after LoadDB and
        ' one after Search_DB, so grid and text line up.
        For cnt = 0 To ind + 1
            e.Graphics.DrawLine(myPen, StartX, StartY, StartX + lWidth * 10, StartY)
            StartY = StartY + RowSpacing
        Next

        StartY = startY2
        ' Eleven vertical lines for ten columns spanning the full 10 * lWidth.
        For cnt = 0 To 10
            e.Graphics.DrawLine(myPen, StartX, StartY, StartX, StartY + ((ind + 1) * RowSpacing))
            StartX = StartX + lWidth
        Next

        'Write Columns
        StartX = 50
        ' StartY was reset to the grid top, so the headers sit 3 units below it.
        StartY = StartY + 3
        DetailFont = New Font("Calibri", 9, FontStyle.Bold)

        ' Reads columns 0 to 9, so ListV3 needs at least ten columns, the label plus nine from
        ' ReTable; fewer makes Columns(cnt) throw.
        For cnt = 0 To 9
            tStr = ListV3.Columns(cnt).ToString
            StrTemp = Split(tStr, ":")

            sx = StartX + (cnt * lWidth)
            sy = StartY
            myRecty = New RectangleF(New PointF(sx, sy), New SizeF(lWidth - 2, RowSpacing - 2))
            e.Graphics.DrawString(StrTemp(2), DetailFont, Brushes.Black, myRecty, strFormat)
        Next

        'Write Rows
        StartX = 50
        StartY = StartY + RowSpacing
        ind = ListV3.Items.Count

        For row = 0 To ind - 1

            For cnt = 0 To 9
                tStr = ListV3.Items(row).SubItems(cnt).ToString
                StrTemp = Split(tStr, "{")
                StrTemp = Split(StrTemp(1), "}")

                'Draw Rectangle Month
                sx = StartX + (cnt * lWidth)
                sy = StartY + (RowSpacing * row)
                myRecty = New RectangleF(New PointF(sx, sy), New SizeF(lWidth - 2, RowSpacing - 2))
                ' Row 0 in red bold, as in the first table.
                If row = 0 Then
                    DetailFont = New Font("Calibri", 9, FontStyle.Bold)        'Make Font  
                    e.Graphics.DrawString(StrTemp(0), DetailFont, Brushes.Red, myRecty, strFormat)
                Else
                    DetailFont = New Font("Calibri", 9, FontStyle.Regular)     'Make Font  
                    e.Graphics.DrawString(StrTemp(0), DetailFont, Brushes.Black, myRecty, strFormat) 'Write Row
                End If
            Next
        Next

    End Sub
    'Search Button
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The pickers' time of day is dropped by the yyyy-MM-dd formatting in Search_DB.
        Dim from_date, to_date As Date

        from_date = DateTimePicker_From.Value
        to_date = DateTimePicker_To.Value

        Search_DB(from_date, to_date)

    End Sub
    'Seach Function
    Public Function Search_DB(ByVal from_date As Date, ByVal to_date As Date) As Boolean

        'Local Variable
        Dim oleDBCon As New OleDb.OleDbConnection
        ' Replaces all three tables with one "User Define" row each, for the period from_date to
        ' to_date, from the file of the last load; no month rows are built.
        Dim sqlName As String

        Dim n As Integer

        'Total , Month total
        Dim DBitem() As String = {"", "", "", "", "", "", ""}
        ' f1 and f2 are the two days as yyyy-MM-dd text; Wstr becomes the Between operand appended
        ' to every query, of the form #f1# AND #f2 23:59:59#.
        Dim f1, f2 As String
        Dim Wstr As String
        Dim dataItem As ListViewItem        'DataList

        'Total Patient Number
        Dim opCnt As Integer                    'Operator number
        Dim OPitem() As String
        Dim dataItem2 As ListViewItem           'DataList

        'Reject Listview
        Dim rejectCnt As Integer
        Dim Rcnt As Integer
        Dim rejectItem() As String
        Dim dataItem3 As ListViewItem

        'Connetion Seting
        oleDBCon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & filepath & ";" & _
                                    "Password=;User ID="


        'Renewal DataList
        ListV1.Items.Clear()
        ListV2.Items.Clear()
        ListV3.Items.Clear()

        'Operation
        ' Jet reads #yyyy-MM-dd# literals the same way whatever the regional date order. Wstr runs
        ' from midnight of the first day to 23:59:59 of the last, and Between includes both ends.
        ' Choosing the same day in both pickers gives that one whole day.
        f1 = Format(from_date, "yyyy-MM-dd")
        f2 = Format(to_date, "yyyy-MM-dd")

        'Make SQL String
        Wstr = "#" & f1 & "# AND #" & f2 & " 23:59:59#"

        '******************************************************************************************************************
        ' Acquisition Total 
        Try

            oleDBCon.Close()
            oleDBCon.Open()

            'Total Patient Number
            If oleDBCon.State = ConnectionState.Open Then
                ' Wstr is concatenated into the SQL rather than bound; it is built only from
                ' digits, dashes, colons and # from the formatted dates.
                sqlName = "Select Count(*) From ExpTable where AcqDateTime Between " & Wstr
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    DBitem(1) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                End While
                dr.Close()
            End If

            If oleDBCon.State = ConnectionState.Open Then
                ' Distinct patients in the period, counted through a subquery as in LoadDB.
                sqlName = "Select count(*) From (Select distinct PatID from ExpTable where (AcqDateTime Between " & Wstr & "))"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    DBitem(2) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                End While
                dr.Close()
            End If

            'Total Reject Image
            If oleDBCon.State = ConnectionState.Open Then
                sqlName = "Select Count(*) From ExpTable where (AcqDateTime Between " & Wstr & ") AND (RejectImg = TRUE)"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    DBitem(3) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                End While
                dr.Close()
            End If

            'Total Delete Image
            If oleDBCon.State = ConnectionState.Open Then
                sqlName = "Select Count(*) From ExpTable where (AcqDateTime Between " & Wstr & ") AND (DeleteImg = TRUE)"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    DBitem(4) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                End While
                dr.Close()
            End If

            'TotalSend
            If oleDBCon.State = ConnectionState.Open Then
                sqlName = "Select Count(*) From ExpTable where (AcqDateTime Between " & Wstr & ") AND (DSend = TRUE)"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    DBitem(5) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                End While
                dr.Close()
            End If

            'TotalPrint
            If oleDBCon.State = ConnectionState.Open Then
                sqlName = "Select Count(*) From ExpTable where (AcqDateTime Between " & Wstr & ") AND (DPrint = TRUE)"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    DBitem(6) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                End While
                dr.Close()
            End If

            oleDBCon.Close()

            'DataList Input 
            DBitem(0) = "User Define"
            ' A single red row labelled User Define; its seven cells match LoadDB's rows, so the
            ' print handler reads it the same way.
            dataItem = New ListViewItem(DBitem(0))

            For n = 1 To DBitem.Length - 1
                dataItem.SubItems.Add(DBitem(n))
            Next

            dataItem.ForeColor = Color.Red
            ListV1.Items.Add(dataItem)
            ListV1.Refresh()

        Catch ex As Exception

            MsgBox(ex.Message)
            oleDBCon.Close()
            End

        End Try
        '*******************************************************************************************
        'Operator

        'Init Array
        OPitem = New String(1000) {}

        Try

            oleDBCon.Close()
            oleDBCon.Open()

            'How Many Operator in OpTable
            If oleDBCon.State = ConnectionState.Open Then
                sqlName = "Select count(*) From OpTable"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                While dr.Read
                    ' totalOP is refreshed here as well, so the printed operator grid follows this
                    ' search's operator count.
                    totalOP = CInt(dr(0))
                End While
                dr.Close()
            End If

            If oleDBCon.State = ConnectionState.Open Then
                sqlName = "Select Operator From OpTable"
                Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                Dim cntOP As Integer
                cntOP = 0
                While dr.Read
                    OPitem(cntOP) = dr.GetString(0)
                    cntOP = cntOP + 1
                End While
                dr.Close()
            End If

            For opCnt = 0 To totalOP - 1

                If oleDBCon.State = ConnectionState.Open Then
                    ' The operator name binds to the single ? marker; the date range is part of
                    ' the text, so there is just one parameter to bind.
                    sqlName = "Select Count(*) From ExpTable where (OpName = ?) AND (AcqDateTime Between " & Wstr & ")"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    comm.Parameters.AddWithValue("?", If(OPitem(opCnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        DBitem(1) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select count(*) From (Select distinct PatID from ExpTable where ((OpName = ?) AND " & _
                        "(AcqDateTime Between " & Wstr & ")))"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    comm.Parameters.AddWithValue("?", If(OPitem(opCnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        DBitem(2) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'Total Reject Image
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where (RejectImg = TRUE) AND (OpName = ?) " & _
                            "AND (AcqDateTime Between " & Wstr & ")"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    comm.Parameters.AddWithValue("?", If(OPitem(opCnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        DBitem(3) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'Total Delete Image
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where (DeleteImg = TRUE) AND (OpName = ?) AND (AcqDateTime Between " & Wstr & ")"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    comm.Parameters.AddWithValue("?", If(OPitem(opCnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        DBitem(4) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'TotalSend
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where (DSend = TRUE) AND (OpName = ?) AND (AcqDateTime Between " & Wstr & ")"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    comm.Parameters.AddWithValue("?", If(OPitem(opCnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        DBitem(5) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'TotalPrint
                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where (DPrint = TRUE) AND (OpName = ?) AND (AcqDateTime Between " & Wstr & ")"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    comm.Parameters.AddWithValue("?", If(OPitem(opCnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader
                    While dr.Read
                        DBitem(6) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

                'DataList
                DBitem(0) = OPitem(opCnt)
                dataItem2 = New ListViewItem(DBitem(0))

                For n = 1 To DBitem.Length - 1
                    dataItem2.SubItems.Add(DBitem(n))
                Next

                ListV2.Items.Add(dataItem2)

            Next
            oleDBCon.Close()
            ListV2.Refresh()

        Catch ex As Exception

            MsgBox(ex.Message)
            oleDBCon.Close()
            End

        End Try
        '
        'Rejected 

        rejectCnt = 9    'Remember Change when Rcnt is changed 
        ' Same layout as LoadDB's reject row: slots 1 to 9 for reasons ReName(0) to ReName(8),
        ' slot 10 unused.
        rejectItem = New String(10) {}

        Try

            oleDBCon.Close()
            oleDBCon.Open()
            ' The connection stays open through all nine queries and is closed after the Try.
            For Rcnt = 0 To 8

                If oleDBCon.State = ConnectionState.Open Then
                    sqlName = "Select Count(*) From ExpTable where (RejectCom = ?) " & _
                              "AND (AcqDateTime Between " & Wstr & ")"
                    Dim comm As New OleDb.OleDbCommand(sqlName, oleDBCon)
                    comm.Parameters.AddWithValue("?", If(ReName(Rcnt), ""))
                    Dim dr As OleDb.OleDbDataReader = comm.ExecuteReader

                    While dr.Read
                        rejectItem(Rcnt + 1) = FormatNumber(dr(0), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    End While
                    dr.Close()
                End If

            Next

            'DataList Input 
            rejectItem(0) = "User Define"
            dataItem3 = New ListViewItem(rejectItem(0))

            ' Rcnt is reused as the copy index; the query loop is done, so its last value is no
            ' longer needed.
            For Rcnt = 1 To rejectCnt          '(**)
                dataItem3.SubItems.Add(rejectItem(Rcnt))
            Next

            dataItem3.ForeColor = Color.Red
            ListV3.Items.Add(dataItem3)

            ListV3.Refresh()

        Catch ex As Exception

            MsgBox(ex.Message)
            oleDBCon.Close()
            End

        End Try
        ' Closes the connection the reject section left open; Close on an already closed
        ' connection does nothing.
        oleDBCon.Close()

    End Function

    ''' <summary>
    ''' Reload button: recomputes all lists from the file of the current year selection without
    ''' touching the pickers.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Label4.Text = "Plsease Wait, Data Loading"
        Label4.Update()
        LoadDB()
    End Sub

End Class
