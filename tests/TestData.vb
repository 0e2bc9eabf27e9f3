Imports System.IO
Imports Mono.Data.Sqlite

''' <summary>
''' Test data: a new folder with aceview.ini and SQLite files from src/schema.sql, made the current
''' folder, as the program reads both from there.
''' </summary>
Friend Module TestData

    Friend ReadOnly Year As Integer = Today.Year
    Friend ReadOnly Reasons() As String = {"Motion", "Positioning", "Exposure", "Artifact", "Collimation",
        "Grid Line", "Foreign Object", "Wrong Patient", "Other"}

    Friend Sub MakeFolder(ParamArray iniLines() As String)
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        File.WriteAllLines(Path.Combine(folder, "aceview.ini"), iniLines)
        Environment.CurrentDirectory = folder
    End Sub

    ''' <summary>Rows are PatID, OpName, AcqDateTime, RejectImg, DeleteImg, DSend, DPrint, RejectCom.</summary>
    Friend Sub MakeDatabase(ByVal fileName As String, ByVal ParamArray rows()() As Object)
        Dim schema As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql")
        Using con As New SqliteConnection("Data Source=" & fileName)
            con.Open()
            Using create As New SqliteCommand(File.ReadAllText(schema), con)
                create.ExecuteNonQuery()
            End Using
            For Each name As String In {"Kim", "Lee", "Park"}
                Insert(con, "Insert Into OpTable Values (?)", name)
            Next
            For Each name As String In Reasons
                Insert(con, "Insert Into ReTable Values (?)", name)
            Next
            For Each row As Object() In rows
                Insert(con, "Insert Into ExpTable Values (?, ?, ?, ?, ?, ?, ?, ?)", row)
            Next
        End Using
    End Sub

    Private Sub Insert(ByVal con As SqliteConnection, ByVal sql As String, ByVal ParamArray values() As Object)
        Using cmd As New SqliteCommand(sql, con)
            For Each value As Object In values
                cmd.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' feelAnalysis.mdb: two exposures of one patient in January, two of another in March (one of
    ''' them last year, at the last second of 31 March this year), and one at midnight on 1 April.
    ''' </summary>
    Friend Sub MakeThisYear()
        MakeDatabase("feelAnalysis.mdb",
            {"P1", "Kim", Year & "-01-10 08:00:00", True, False, False, False, Reasons(0)},
            {"P1", "Kim", Year & "-01-10 08:05:00", False, False, True, False, ""},
            {"P2", "Lee", Year & "-03-31 23:59:59", False, True, False, True, ""},
            {"P3", "Park", Year & "-04-01 00:00:00", True, False, True, False, Reasons(2)},
            {"P2", "Lee", Year - 1 & "-03-15 10:00:00", False, False, False, False, ""})
    End Sub

    ''' <summary>Shows the form as the program does and waits for Timer1's reload after Load.</summary>
    Friend Function LoadedForm() As mainForm
        Dim form As New mainForm
        form.Show()
        Dim deadline As Date = Now.AddSeconds(30)
        While form.Timer1.Enabled AndAlso Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return form
    End Function

    Friend Function Cells(ByVal list As ListView, ByVal row As Integer) As String()
        Return list.Items(row).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()
    End Function

End Module
