''' <summary>
''' Tests of CSV export and spreadsheet preview, both through frmMain and by calling DGV2CSV and
''' DGV2EXCEL3 directly.
''' </summary>
Public Class OutputTests
    <Fact>
    Public Sub Csv_WritesShiftJis_AsksBeforeOverwrite_AndRefusesCancelAndNoRows()
        WriteIni()
        SearchTests.AddNovemberPatients()
        Dim strOld As String = ""
        ' Handlers in order: pass dialog, two search-first messages, save dialog, success message,
        ' a save dialog that creates an existing file before accepting, the overwrite question
        ' answered No, a cancelled save dialog, and its message.
        Using dlg As New Dialogs(Trial, Ok, Ok, Accept, Ok, Sub(d)
            ' The proposed file name is read through the dialog's non-public owner field and
            ' joined to the program folder, where a file is written so that this export meets an
            ' existing file.
            strOld = Get_AppPath2() & "/" & CType(d.GetType.GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d), SaveFileDialog).FileName
            IO.File.WriteAllText(strOld, "old")
            Accept(d)
        End Sub, Sub(d) d.DialogResult = DialogResult.No, Cancel, Ok)
            Dim f As frmMain = StartMain()
            f.cmdPreview.PerformClick()
            f.cmdOut.PerformClick()
            ' Before any search both Preview and Out refuse; Skip(1) drops the pass dialog's text.
            Assert.Equal({"検索を実行後に行って下さい。", "検索を実行後に行って下さい。"}, dlg.Texts.Skip(1))

            SearchTests.Search(f, #11/1/2026#)
            f.cmdOut.PerformClick()
            ' Texts(4) is the success message, whose text begins with the written path.
            Dim strFile As String = dlg.Texts(4).Replace("で出力しました。", "")
            Assert.Matches("/保険証未確認一覧-\d{8}-\d{6}\.csv$", strFile)
            ' Header, then rows in grid order; the last empty item stands for the line break after
            ' the final row.
            Assert.Equal(String.Join(Environment.NewLine, "患者番号,患者名,フリガナ,性,生年月日,携帯電話,連絡先昼,確認日,保険者No,記号,番号", SearchTests.Row2, SearchTests.Row1, ""),
                         Text.Encoding.GetEncoding("shift_jis").GetString(IO.File.ReadAllBytes(strFile)))

            f.cmdOut.PerformClick() '上書き確認で いいえ
            Assert.Equal("old", IO.File.ReadAllText(strOld))
            f.cmdOut.PerformClick() 'キャンセル
            Assert.Equal("保存するファイル名を指定して下さい。", dlg.Texts.Last)
            f.Close()
        End Using
        ' A folder that does not exist makes DGV2CSV return non-zero instead of throwing.
        Assert.NotEqual(0, DGV2CSV(New DataGridView, "/nonexistent-folder/x.csv"))
    End Sub

    <Fact>
    Public Sub Preview_FillsTemplate_FortyRowsAPage()
        WriteIni()
        ClearTables()
        ' Forty-five patients at 40 a page give a full first page and a second page of 5 rows.
        For intId As Integer = 1 To 45
            AddPatient(intId, "カナ" & (100 - intId), "20260101", "06130012", "0", "20261110")
        Next
        Using dlg As New Dialogs(Trial)
            Dim f As frmMain = StartMain()
            Dim lstRows As List(Of String) = SearchTests.Search(f, #11/1/2026#)
            Dim objBook As New NPOI.HSSF.UserModel.HSSFWorkbook(IO.File.OpenRead(OpenedBy(AddressOf f.cmdPreview.PerformClick)))
            Assert.Equal(2, objBook.NumberOfSheets)
            For intPage As Integer = 0 To 1
                Dim objSheet As NPOI.SS.UserModel.ISheet = objBook.GetSheetAt(intPage)
                Dim strCell As Func(Of String, String) = Function(a) objSheet.GetRow(New NPOI.SS.Util.CellReference(a).Row)?.GetCell(New NPOI.SS.Util.CellReference(a).Col)?.StringCellValue
                ' J1 holds today's date in full era form (2026 gives 令和8年), B3 the month, J2 the
                ' page number and A4 a template heading.
                Assert.Equal({"令和" & (Date.Today.Year - 2018) & "年" & Date.Today.Month & "月" & Date.Today.Day & "日", "2026年11月分", (intPage + 1).ToString, "患者番号"},
                             {strCell("J1"), strCell("B3"), strCell("J2"), strCell("A4")})
                For intRow As Integer = 0 To If(intPage = 0, 39, 4)
                    ' Grid row intPage*40+intRow lands on sheet row intRow+5, one column A to K
                    ' per grid column.
                    Assert.Equal(lstRows(intPage * 40 + intRow), String.Join(",", "ABCDEFGHIJK".Select(Function(c) strCell(c & (intRow + 5)))))
                Next
                ' The row after the last detail row is empty on each page.
                Assert.Null(strCell("A" & If(intPage = 0, 45, 10)))
            Next
            Assert.Single(dlg.Texts)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Preview_MissingTemplate_ShowsErrorAndFails()
        Using dlg As New Dialogs(Ok), dgv As New DataGridView
            dgv.Columns.Add("c1", "c1")
            dgv.Rows.Add("x")
            ' A missing template fails inside Start, so one error box appears and the result is
            ' non-zero. Index 0 of both arrays is not read by DGV2EXCEL3.
            Assert.NotEqual(0, DGV2EXCEL3(New VBReport.XlsReportCtrl.XlsReportCtrl, dgv, "/nonexistent-folder/t.xls", "t", 5, 40, {"", "A1,a"}, 1, "J2", {"", ""}, 0, 0))
            Assert.Single(dlg.Texts)
        End Using
    End Sub
End Class
