''' <summary>
''' Shared helpers for the forms. They read and write keys in INI files, turn yyyyMMdd strings and
''' dates into slash and Japanese era forms, open files with the system's default program, and
''' export a DataGridView either to a Shift_JIS CSV or into a paged spreadsheet template through the
''' report control. Get_INI and Put_INI both go through Read_INI and Find_INIKey, so they match
''' sections and keys the same way: trimmed and case-insensitive. strPrinterName2 is module-wide
''' state that DGV2EXCEL3 hands to the report control on each call. Exports report errors as return
''' codes, 0 for success and -1 otherwise, and DGV2EXCEL3 also shows the message.
''' </summary>
Module basNetKyoutuu
#Region " 変数定義 "
    Public strPrinterName2 As String = "" '印刷先プリンタ名（空は既定のプリンタ）

    '和暦の元号（開始日、名称、略称）
    Private ReadOnly datEraStart() As Date = {#1/1/1868#, #7/30/1912#, #12/25/1926#, #1/8/1989#, #5/1/2019#}
    ''' <summary>
    ''' strEraName and strEraShort are parallel to datEraStart by index, and Convert_Date_Wareki
    ''' needs datEraStart in ascending order.
    ''' </summary>
    Private ReadOnly strEraName() As String = {"明治", "大正", "昭和", "平成", "令和"}
    Private ReadOnly strEraShort() As String = {"M", "T", "S", "H", "R"}
#End Region

#Region " パス "
    ''' <summary>
    ''' プログラムのフォルダ（末尾の区切りなし）
    ''' </summary>
    Public Function Get_AppPath2() As String
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    ''' <summary>
    ''' プログラム（exe）の名前（拡張子なし）
    ''' </summary>
    Public Function Get_AppExeName2() As String
        Return System.IO.Path.GetFileNameWithoutExtension(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function
#End Region

#Region " INIファイル "
    ''' <summary>
    ''' INIファイルから値を読む。ファイル、セクション、キーがない場合は strDefault を返す。
    ''' </summary>
    Public Function Get_INI(ByVal strINIPath As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        ' A missing file reads as an empty list, so a missing file, section or key all end at the
        ' intLine < 0 default.
        Dim lstLines As List(Of String) = Read_INI(strINIPath)
        Dim intLine As Integer = Find_INIKey(lstLines, strSection, strKey)

        If intLine < 0 Then Return strDefault
        ' The value is everything after the first "=", with surrounding spaces trimmed, so "Port =
        ' 5432" gives "5432" and "a=b=c" under key a gives "b=c".
        Return lstLines(intLine).Substring(lstLines(intLine).IndexOf("=") + 1).Trim
    End Function

    ''' <summary>
    ''' INIファイルに値を書く。セクション、キーがない場合は追加する。
    ''' </summary>
    Public Sub Put_INI(ByVal strINIPath As String, ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        ' Each call reads and rewrites the whole file, and read or write exceptions are not caught
        ' here but reach the caller.
        Dim lstLines As List(Of String) = Read_INI(strINIPath)
        Dim intLine As Integer = Find_INIKey(lstLines, strSection, strKey)

        If intLine >= 0 Then
            ' An existing key line is replaced whole in its own position and rewritten as
            ' key=value with no spaces.
            lstLines(intLine) = strKey & "=" & strValue
        Else
            intLine = Find_INISection(lstLines, strSection)
            If intLine < 0 Then
                ' A missing section is appended as a header at the end of the file, and intLine
                ' points at it so the loop below inserts right after it.
                lstLines.Add("[" & strSection & "]")
                intLine = lstLines.Count - 1
            End If
            'セクションの末尾に追加する
            Do
                ' Do...Loop While runs once before testing, so intLine always moves past the
                ' header; it stops at the next line starting with "[" or at the end. Example: for
                ' [ORCA], IPAddress=1, [X], a new Port key stops at index 2 and is inserted before
                ' [X].
                intLine += 1
            Loop While intLine < lstLines.Count AndAlso lstLines(intLine).Trim.StartsWith("[") = False
            lstLines.Insert(intLine, strKey & "=" & strValue)
        End If
        System.IO.File.WriteAllLines(strINIPath, lstLines)
    End Sub

    Private Function Read_INI(ByVal strINIPath As String) As List(Of String)
        ' A missing file is not an error: the empty list makes Get_INI return its default and
        ' makes Put_INI create the file with just the section and key.
        If System.IO.File.Exists(strINIPath) = False Then Return New List(Of String)
        Return New List(Of String)(System.IO.File.ReadAllLines(strINIPath))
    End Function

    Private Function Find_INISection(ByVal lstLines As List(Of String), ByVal strSection As String) As Integer
        ' The line is trimmed and compared without case, so "  [orca] " matches section ORCA;
        ' FindIndex returns the first match, so a repeated section further down is never read or
        ' written.
        Return lstLines.FindIndex(Function(strLine) String.Compare(strLine.Trim, "[" & strSection & "]", True) = 0)
    End Function

    ''' <summary>
    ''' セクション内のキーの行番号（ない場合は -1）
    ''' </summary>
    Private Function Find_INIKey(ByVal lstLines As List(Of String), ByVal strSection As String, ByVal strKey As String) As Integer
        Dim intLine As Integer = Find_INISection(lstLines, strSection)

        If intLine < 0 Then Return -1
        For intLine = intLine + 1 To lstLines.Count - 1
            ' Stopping at the next header keeps a key in a later section from matching.
            If lstLines(intLine).Trim.StartsWith("[") Then Exit For
            ' The key is the text before the first "=", trimmed and compared without case; a line
            ' with no "=" is compared whole.
            If String.Compare(lstLines(intLine).Split("="c)(0).Trim, strKey, True) = 0 Then Return intLine
        Next
        Return -1
    End Function
#End Region

#Region " 日付 "
    ''' <summary>
    ''' 指定日の月の末日を yyyy/MM/dd で返す
    ''' </summary>
    ''' <param name="strDate">現在のカルチャの書式の日付</param>
    Public Function Get_GetumatuDay(ByVal strDate As String) As String
        ' CDate parses with the current culture, so the string must be in that culture's date
        ' format; an unparsable string throws.
        Dim datDate As Date = CDate(strDate)

        ' The slash is escaped because an unescaped / in a custom format stands for the culture's
        ' date separator. Example: 2024/2/10 is in a month of 29 days, giving 2024/02/29.
        Return New Date(datDate.Year, datDate.Month, Date.DaysInMonth(datDate.Year, datDate.Month)).ToString("yyyy\/MM\/dd")
    End Function

    ''' <summary>
    ''' ORCA の日付（yyyyMMdd）を yyyy/MM/dd にする。空はそのまま。
    ''' </summary>
    Public Function Convert_ORCADate(ByVal strDate As String) As String
        ' Any non-empty value must have at least 8 characters or Substring throws. Example:
        ' 20261201 becomes 2026/12/01.
        If strDate = "" Then Return ""
        Return strDate.Substring(0, 4) & "/" & strDate.Substring(4, 2) & "/" & strDate.Substring(6, 2)
    End Function

    ''' <summary>
    ''' ORCA の日付（yyyyMMdd）を和暦の略式（S40.04.12）にする。空はそのまま。
    ''' </summary>
    Public Function Convert_ORCADate_Wareki2(ByVal strDate As String) As String
        If strDate.Trim = "" Then Return ""
        ' Trimming first means an all-blank string also returns ""; mode 2 picks the short form,
        ' and a value that is not a valid yyyyMMdd date makes ParseExact throw.
        Return Convert_Date_Wareki(Date.ParseExact(strDate.Trim, "yyyyMMdd", Nothing), 2)
    End Function

    ''' <summary>
    ''' 日付を和暦にする
    ''' </summary>
    ''' <param name="intMode">1:元号名（令和8年12月15日） , それ以外:略式（R08.12.15）</param>
    Public Function Convert_Date_Wareki(ByVal datDate As Date, ByVal intMode As Integer) As String
        ' Starting at 0 means any date before the second start date gets the first era.
        Dim intEra As Integer = 0
        Dim intYear As Integer

        ' The loop does not stop early: it keeps the last start date on or before datDate, which
        ' relies on ascending order. Example: 1989/1/7 passes 1912 and 1926 but not 1989/1/8, so
        ' intEra is 2.
        For intCnt As Integer = 1 To datEraStart.Length - 1
            If datDate >= datEraStart(intCnt) Then intEra = intCnt
        Next
        ' The era's start year counts as year 1 whatever its month and day: 1989/1/7 gives 1989 -
        ' 1926 + 1 = 64 (S64), and 2019/5/1 gives 1 (R01).
        intYear = datDate.Year - datEraStart(intEra).Year + 1

        If intMode = 1 Then
            ' The full form prints year, month and day unpadded, while the short form below pads
            ' each to two digits.
            Return strEraName(intEra) & intYear & "年" & datDate.Month & "月" & datDate.Day & "日"
        End If
        Return strEraShort(intEra) & intYear.ToString("00") & "." & datDate.ToString("MM") & "." & datDate.ToString("dd")
    End Function
#End Region

#Region " ファイル出力 "
    ''' <summary>
    ''' ファイルを既定のアプリケーションで開く。Mono（Linux）のシェル実行は文書を開けないため xdg-open に渡す。
    ''' </summary>
    Public Sub Open_File(ByVal strFileName As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Backslashes become forward slashes, and the quotes keep a path with spaces as one
            ' argument to xdg-open.
            Process.Start("xdg-open", """" & strFileName.Replace("\", "/") & """")
        Else
            ' Elsewhere the file name itself is started, so the system's file association chooses
            ' the program.
            Process.Start(strFileName)
        End If
    End Sub

    ''' <summary>
    ''' 保存ダイアログでファイル名を指定させる。キャンセルの場合は "" を返す。
    ''' </summary>
    Public Function Save_FileName(ByVal strDefaultName As String, ByVal strFolder As String, ByVal strFilter As String, ByVal strTitle As String) As String
        ' Using disposes the dialog even when Return leaves from inside the block.
        Using dlgSave As New SaveFileDialog
            dlgSave.FileName = strDefaultName
            dlgSave.InitialDirectory = strFolder
            dlgSave.Filter = strFilter
            dlgSave.Title = strTitle
            ' With OverwritePrompt off, choosing an existing file gives no warning here, and any
            ' overwrite question is left to the caller.
            dlgSave.OverwritePrompt = False
            ' Any result other than OK, such as Cancel, falls through to the empty string.
            If dlgSave.ShowDialog() = DialogResult.OK Then Return dlgSave.FileName
        End Using
        Return ""
    End Function

    ''' <summary>
    ''' DataGridView を CSV（Shift_JIS、1行目は列見出し）で出力する
    ''' </summary>
    ''' <returns>0:正常 , 0以外:異常</returns>
    Public Function DGV2CSV(ByVal dgv As DataGridView, ByVal strFileName As String) As Integer
        Try
            ' Append is False, so an existing file is replaced; any failure while opening,
            ' encoding or writing jumps to the Catch.
            Using swCSV As New System.IO.StreamWriter(strFileName, False, System.Text.Encoding.GetEncoding("shift_jis"))
                ' Headers are taken in column index order and escaped the same way as data cells.
                swCSV.WriteLine(String.Join(",", dgv.Columns.Cast(Of DataGridViewColumn).Select(Function(col) CSV_Field(col.HeaderText))))
                For Each rowData As DataGridViewRow In dgv.Rows
                    ' An empty cell gives Nothing from CStr, which CSV_Field writes as an empty
                    ' field. Every line, the last included, ends with a line break.
                    swCSV.WriteLine(String.Join(",", rowData.Cells.Cast(Of DataGridViewCell).Select(Function(cell) CSV_Field(CStr(cell.Value)))))
                Next
            End Using
            Return 0
        Catch ex As Exception
            ' Failures give -1 with no message, leaving the caller to decide what to show.
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' カンマ、引用符、改行を含む値を引用符で囲む
    ''' </summary>
    Private Function CSV_Field(ByVal strValue As String) As String
        If strValue Is Nothing Then Return ""
        ' Values without a comma, quote, CR or LF are written unchanged.
        If strValue.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return strValue
        ' Inner quotes are doubled and the whole value is quoted: 5"x,y becomes "5""x,y".
        Return """" & strValue.Replace("""", """""") & """"
    End Function

    ''' <summary>
    ''' DataGridView を帳票コントロールで Excel テンプレートに流し込み、プレビューする。
    ''' ページごとに strPrintData(1～intPrintDataCount) の "セル,値" と strPageCell のページ番号を書き、
    ''' 明細は intStartRow 行目から1ページ intPageRows 行。列は strFieldData(列番号+1) の列名、空なら A 列から intColOffset 列ずらした順。
    ''' </summary>
    ''' <param name="intDetailEnd">最後に書いた明細の行</param>
    ''' <returns>0:正常 , 0以外:異常</returns>
    Public Function DGV2EXCEL3(ByVal objReport As VBReport.XlsReportCtrl.XlsReportCtrl, ByVal dgv As DataGridView, ByVal strTemplate As String,
                               ByVal strSheet As String, ByVal intStartRow As Integer, ByVal intPageRows As Integer,
                               ByVal strPrintData() As String, ByVal intPrintDataCount As Integer, ByVal strPageCell As String,
                               ByVal strFieldData() As String, ByVal intColOffset As Integer, ByRef intDetailEnd As Integer) As Integer
        Dim intRow As Integer
        Dim intCol As Integer
        Dim intCnt As Integer
        Dim strItem() As String
        Dim strColumn As String

        Try
            ' The wait cursor is set before the template opens, and both exit paths restore the
            ' default cursor.
            Cursor.Current = Cursors.WaitCursor
            ' The module-wide printer name is passed on every call, so setting strPrinterName2
            ' beforehand chooses the printer.
            objReport.PrinterName = strPrinterName2
            objReport.Start(strTemplate, strSheet)

            ' An empty grid starts no page and goes straight to Preview.
            For intRow = 0 To dgv.Rows.Count - 1
                ' A page starts on row 0 and on every multiple of intPageRows. intPageRows must be
                ' above zero, because Mod by 0 throws and ends in the Catch.
                If intRow Mod intPageRows = 0 Then
                    '改ページ
                    objReport.Page()
                    For intCnt = 1 To intPrintDataCount
                        ' Index 0 of strPrintData is skipped. Splitting into at most two parts
                        ' lets the value keep its commas, so "B3,a,b" writes "a,b" to B3. An item
                        ' without a comma has no strItem(1), which throws.
                        strItem = strPrintData(intCnt).Split(New Char() {","c}, 2)
                        objReport.Cell(strItem(0), strItem(1))
                    Next
                    ' The page number counts from 1: row 40 with 40 rows a page gives 40 \ 40 + 1
                    ' = 2.
                    objReport.Cell(strPageCell, (intRow \ intPageRows + 1).ToString)
                End If

                ' Detail rows restart at intStartRow on each page: with start 5 and 40 rows a
                ' page, grid row 39 goes to sheet row 44 and row 40 back to 5. With no rows,
                ' intDetailEnd keeps the caller's value.
                intDetailEnd = intStartRow + intRow Mod intPageRows
                For intCol = 0 To dgv.Columns.Count - 1
                    ' strFieldData is read from index 1, so it needs one more entry than the grid
                    ' has columns.
                    strColumn = strFieldData(intCol + 1)
                    ' The fallback counts letters from A, so offset 0 and the third column give C.
                    ' It yields a single character, so only columns A to Z can be reached this
                    ' way.
                    If strColumn = "" Then strColumn = Chr(Asc("A") + intColOffset + intCol)
                    ' The address is the column letter followed by the sheet row, e.g. C5.
                    objReport.Cell(strColumn & intDetailEnd, CStr(dgv.Rows(intRow).Cells(intCol).Value))
                Next
            Next

            ' Preview runs only after every row is written, and its failures are caught below as
            ' well.
            objReport.Preview()
            Cursor.Current = Cursors.Default
            Return 0

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' Any failure, a missing template included, is shown as a message and returns -1
            ' instead of throwing.
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End Try
    End Function
#End Region

End Module
