''' <summary>Each job of mainForm, on test data, through the form as the program starts it.</summary>
Public Class MainFormTests

    ''' <summary>
    ''' StartProbe derives from the application class so a test can call the protected
    ''' OnCreateMainForm and read MainForm without starting the application.
    ''' </summary>
    Friend Class StartProbe
        Inherits Global.fAnalysis.My.MyApplication

        Friend Function CreatedMainForm() As Form
            ' MainForm is read only after OnCreateMainForm has set it, so the call comes first.
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    <Fact>
    Public Sub The_program_opens_mainForm_as_its_main_form()
        Using form As Form = New StartProbe().CreatedMainForm()
            Assert.IsType(Of mainForm)(form)
            Assert.Equal("feel-Analysis", form.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Load_lists_the_years_newest_first_and_fills_the_three_lists()
        ' Y3=1999 sits under [OTHER], and only Year and Year - 1 are expected in yearCombo, so the
        ' list comes from [ANALYSIS] alone.
        MakeFolder("[GENERAL]", "CNT=5", "[ANALYSIS]", "CNT=2", "Y1=" & Year - 1, "Y2=" & Year, "[OTHER]", "Y3=1999")
        MakeThisYear()

        Using form As mainForm = LoadedForm()
            Assert.Equal({CStr(Year), CStr(Year - 1)}, form.yearCombo.Items.Cast(Of String))
            Assert.Equal({"Period"}.Concat(Reasons), form.ListV3.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))

            ' Thirteen rows are TOTAL and twelve months. TOTAL takes all five rows of
            ' MakeThisYear, last year's included: 5 exposures, 3 patients (P1, P2, P3), then 2, 1,
            ' 2, 1 from RejectImg, DeleteImg, DSend and DPrint.
            Assert.Equal(13, form.ListV1.Items.Count)
            Assert.Equal({"TOTAL", "5", "3", "2", "1", "2", "1"}, Cells(form.ListV1, 0))
            ' January holds both P1 rows: 2 exposures of 1 patient, one with RejectImg and one
            ' with DSend.
            Assert.Equal({MonthName(1), "2", "1", "1", "0", "1", "0"}, Cells(form.ListV1, 1))
            ' March holds last year's row too, and its two rows are one patient's.
            Assert.Equal({MonthName(3), "2", "1", "0", "1", "0", "1"}, Cells(form.ListV1, 3))
            Assert.Equal({MonthName(4), "1", "1", "1", "0", "1", "0"}, Cells(form.ListV1, 4))

            Assert.Equal(3, form.ListV2.Items.Count)
            ' ListV2 has one row per operator in OpTable; Lee's 2 exposures are P2's, one of them
            ' last year's.
            Assert.Equal({"Kim", "2", "1", "1", "0", "1", "0"}, Cells(form.ListV2, 0))
            Assert.Equal({"Lee", "2", "1", "0", "1", "0", "1"}, Cells(form.ListV2, 1))
            Assert.Equal({"Park", "1", "1", "1", "0", "1", "0"}, Cells(form.ListV2, 2))

            Assert.Equal(13, form.ListV3.Items.Count)
            ' ListV3 counts RejectCom per reason: Reasons(0) in January and Reasons(2) in April,
            ' so 1 under Motion and 1 under Exposure.
            Assert.Equal({"TOTAL", "1", "0", "1", "0", "0", "0", "0", "0", "0"}, Cells(form.ListV3, 0))
            Assert.Equal({MonthName(4), "0", "0", "1", "0", "0", "0", "0", "0", "0"}, Cells(form.ListV3, 4))

            Assert.Equal("Data Loaded", form.Label4.Text)
            Assert.True(form.Button1.Enabled AndAlso form.Button2.Enabled AndAlso form.Button3.Enabled)
        End Using

        ' A new year has begun before the ini names it: To stops at that year's end and Load goes on.
        MakeFolder("[ANALYSIS]", "CNT=1", "Y1=" & Year - 1)
        MakeThisYear()
        Using form As mainForm = LoadedForm()
            Assert.Equal(DateSerial(Year - 1, 12, 31), form.DateTimePicker_To.Value)
            ' With the year's end as To, ListV3 still gets its Period column and the nine reasons:
            ' 10 columns.
            Assert.Equal(1 + Reasons.Length, form.ListV3.Columns.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Picking_an_older_year_loads_its_file_and_bounds_the_dates_to_that_year()
        MakeFolder("[ANALYSIS]", "CNT=2", "Y1=" & Year - 1, "Y2=" & Year)
        MakeThisYear()
        ' The older file has one exposure, of P9 by Kim, with only DSend set.
        MakeDatabase("feelAnalysis_" & Year - 1 & ".mdb", {"P9", "Kim", Year - 1 & "-06-01 12:00:00", False, False, True, False, ""})

        Using form As mainForm = LoadedForm()
            form.yearCombo.SelectedIndex = 1
            ' That single row gives 1 exposure, 1 patient and 1 send in TOTAL.
            Assert.Equal({"TOTAL", "1", "1", "0", "0", "1", "0"}, Cells(form.ListV1, 0))
            Assert.Equal(DateSerial(Year - 1, 1, 1), form.DateTimePicker_From.MinDate)
            Assert.Equal(DateSerial(Year - 1, 12, 31), form.DateTimePicker_To.MaxDate)
            Assert.Equal(DateSerial(Year - 1, 1, 1), form.DateTimePicker_From.Value)
            Assert.Equal(DateSerial(Year - 1, 12, 31), form.DateTimePicker_To.Value)

            form.yearCombo.SelectedIndex = 0
            ' Going back to index 0 reloads feelAnalysis.mdb, so TOTAL returns to 5 exposures.
            Assert.Equal("5", Cells(form.ListV1, 0)(1))
            Assert.Equal(DateSerial(Year, 1, 1), form.DateTimePicker_From.MinDate)
        End Using
    End Sub

    <Fact>
    Public Sub Search_counts_from_the_first_day_to_the_end_of_the_last()
        MakeFolder("[ANALYSIS]", "CNT=1", "Y1=" & Year)
        MakeThisYear()

        Using form As mainForm = LoadedForm()
            form.DateTimePicker_From.Value = DateSerial(Year, 3, 1)
            form.DateTimePicker_To.Value = DateSerial(Year, 3, 31)
            form.Button2.PerformClick()

            ' Only the row at 23:59:59 on 31 March: not last year's March, nor midnight on 1 April.
            Assert.Equal(1, form.ListV1.Items.Count)
            ' A search shows one "User Define" row instead of TOTAL and months; here only P2's
            ' row, with DeleteImg and DPrint set.
            Assert.Equal({"User Define", "1", "1", "0", "1", "0", "1"}, Cells(form.ListV1, 0))
            Assert.Equal({"Lee", "1", "1", "0", "1", "0", "1"}, Cells(form.ListV2, 1))
            ' Operators with no exposure in the range keep a row of zeros.
            Assert.Equal({"Kim", "0", "0", "0", "0", "0", "0"}, Cells(form.ListV2, 0))
            ' The March row has no RejectCom, so every reason counts 0.
            Assert.Equal({"User Define", "0", "0", "0", "0", "0", "0", "0", "0", "0"}, Cells(form.ListV3, 0))

            ' Search_DB searches the dates it is given, whatever the pickers show.
            form.Search_DB(DateSerial(Year, 4, 1), DateSerial(Year, 4, 30))
            ' April holds only P3's midnight row: RejectImg and DSend set, and Reasons(2) under
            ' Exposure.
            Assert.Equal({"User Define", "1", "1", "1", "0", "1", "0"}, Cells(form.ListV1, 0))
            Assert.Equal({"User Define", "0", "0", "1", "0", "0", "0", "0", "0", "0"}, Cells(form.ListV3, 0))
        End Using
    End Sub

    <Fact>
    Public Sub Total_brings_back_the_full_view_after_a_search()
        MakeFolder("[ANALYSIS]", "CNT=1", "Y1=" & Year)
        MakeThisYear()

        Using form As mainForm = LoadedForm()
            ' Button2 searches the pickers' default dates; Button3 must then rebuild all thirteen
            ' rows of ListV1 and ListV3.
            form.Button2.PerformClick()
            form.Button3.PerformClick()

            Assert.Equal(13, form.ListV1.Items.Count)
            Assert.Equal({"TOTAL", "5", "3", "2", "1", "2", "1"}, Cells(form.ListV1, 0))
            Assert.Equal(13, form.ListV3.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub The_three_lists_print_on_one_page()
        MakeFolder("[ANALYSIS]", "CNT=1", "Y1=" & Year)
        MakeThisYear()

        Using form As mainForm = LoadedForm()
            ' PreviewPrintController keeps the printed pages in memory, so the page count can be
            ' checked without a printer.
            Dim preview As New PreviewPrintController
            form.PrintDocument1.PrintController = preview
            form.PrintDocument1.Print()

            Assert.Single(preview.GetPreviewPageInfo())
        End Using
    End Sub

End Class
