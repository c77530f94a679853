''' <summary>
''' Shared patient fixtures and a search helper for the frmMain tests, plus tests of which patients
''' are listed and of the date helpers in basNetKyoutuu.
''' </summary>
Public Class SearchTests
    ''' <summary>2026年11月に載るのは 1（2回受診）と 2（月末受診）。3 は1日に確認済み、4 は保険者番号なし、5 は保険外、6 は翌月、7 は前月。</summary>
    Public Shared Sub AddNovemberPatients()
        ClearTables()
        AddPatient(1, "タナカ イチロウ", "20261001", "06130012", "0", "20261105", "20261120")
        AddPatient(2, "サトウ ハナコ", "20260930", "06130012", "0", "20261130")
        AddPatient(3, "アベ ジロウ", "20261101", "06130012", "0", "20261110")
        AddPatient(4, "イトウ サブロウ", "20260101", "", "0", "20261115")
        AddPatient(5, "ウエノ シロウ", "20260101", "06130012", "1", "20261115")
        AddPatient(6, "エンドウ ゴロウ", "20260101", "06130012", "0", "20261201")
        AddPatient(7, "オオタ ロクロウ", "20260101", "06130012", "0", "20261031")
    End Sub

    ''' <summary>
    ''' Expected grid rows. The eighth column shows the third AddPatient argument in yyyy/MM/dd
    ''' form.
    ''' </summary>
    Public Const Row2 As String = "00002,患者2,サトウ ハナコ,女,H01.01.08,090-1111-2222,03-3333-4444,2026/09/30,06130012,記号2,番号2"
    Public Const Row1 As String = "00001,患者1,タナカ イチロウ,男,H01.01.08,090-1111-2222,03-3333-4444,2026/10/01,06130012,記号1,番号1"

    ''' <summary>対象月を選んで 検索 を押し、一覧の各行をカンマで繋いで返す</summary>
    Public Shared Function Search(ByVal f As frmMain, ByVal datMonth As Date) As List(Of String)
        ' Any day of the month selects that month.
        f.txtSMonth.Value = datMonth
        f.cmdSearch.PerformClick()
        ' Cell values are joined by their ToString text, which gives the same form as Row1 and
        ' Row2.
        Return f.dgvData.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(",", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToList()
    End Function

    <Fact>
    Public Sub Search_ListsUncheckedPatients_InChosenOrder_AndEmptyMonthKeepsWorking()
        WriteIni()
        AddNovemberPatients()
        Using dlg As New Dialogs(Trial)
            Dim f As frmMain = StartMain()
            ' The default sort puts patient 2 before patient 1.
            Assert.Equal({Row2, Row1}, Search(f, #11/15/2026#))
            Assert.Equal("検索結果  2件", f.GroupBox2.Text)
            ' A month with no matches leaves the grid empty and shows no message, hence the single
            ' text.
            Assert.Empty(Search(f, #1/15/2026#))
            Assert.Equal("検索結果  0件", f.GroupBox2.Text)
            f.optSort2.Checked = True
            ' optSort2 reverses the order, putting patient 1 first.
            Assert.Equal({Row1, Row2}, Search(f, #11/1/2026#))
            Assert.Single(dlg.Texts)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Dates_EraBoundaries_And_MonthEnds()
        ' Each pair is the last day of one era and the first of the next: the era year restarts at
        ' 01, and the empty string passes through.
        Assert.Equal({"M45.07.29", "T01.07.30", "T15.12.24", "S01.12.25", "S64.01.07", "H01.01.08", "H31.04.30", "R01.05.01", ""},
                     {"19120729", "19120730", "19261224", "19261225", "19890107", "19890108", "20190430", "20190501", ""}.Select(AddressOf Convert_ORCADate_Wareki2))
        Assert.Equal("令和8年12月15日", Convert_Date_Wareki(#12/15/2026#, 1))
        Assert.Equal({"2026/12/01", ""}, {"20261201", ""}.Select(AddressOf Convert_ORCADate))
        ' Each date goes through ToString and back through CDate in the same culture; 2024 is a
        ' leap year, so its February ends on the 29th.
        Assert.Equal({"2024/02/29", "2026/02/28", "2026/12/31", "2026/04/30"},
                     {#2/10/2024#, #2/1/2026#, #12/15/2026#, #4/30/2026#}.Select(Function(d) Get_GetumatuDay(d.ToString)))
    End Sub
End Class
