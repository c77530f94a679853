' Lists patients seen in a chosen month whose insurance card confirmation date is earlier than
' that month, and lets the user print or export the list. On load the form sets licensing globals,
' shows a pass dialog that can end the program, reads system settings, opens a shared PostgreSQL
' connection through Npgsql and builds an eleven-column grid. Searching builds one SQL string from
' the selected month, runs it through Execute_QueryNpgSQL, and Set_Data copies the rows of the
' shared NpgsqlDataRdr into the grid. Preview and CSV export refuse to run until the grid has
' rows. Set_Grid's column order and Set_Data's cell indices must stay in step.
Option Strict Off
Option Explicit On

Public Class frmMain
#Region " 変数定義 "

#End Region

#Region " フォームメニュー "
    Private Sub mnuFileEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileEnd.Click
        Me.Close()      '終了
    End Sub

    ''' <summary>
    ''' A fresh instance is shown modally and disposed after it closes, so each opening starts from
    ''' a new form.
    ''' </summary>
    Private Sub mnuToolORCA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolORCA.Click
        Dim myForm As New frmORCASetting2_2 'ORCA設定画面
        myForm.ShowInTaskbar = False
        myForm.ShowDialog(Me)
        myForm.Dispose()
    End Sub

    Private Sub mnuToolOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolOption.Click

    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Dim objForm As New frmAbout2
        objForm.ShowInTaskbar = False
        objForm.ShowDialog(Me)
        objForm.Dispose()
    End Sub

    ''' <summary>
    ''' The menu item is enabled in Load only if this file existed at startup.
    ''' </summary>
    Private Sub mnuHelpManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpManual.Click
        Open_File(basNetKyoutuu.Get_AppPath2() & "\manual.pdf")
    End Sub

#End Region

#Region " 関数 "
    ''' <summary>
    ''' Startup order matters: licensing globals, then the pass dialog, then settings, then the
    ''' connection, then the grid and month picker.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intRtn As Integer

        ' These globals are assigned before the pass dialog opens, so they are set by the time it
        ' is shown.
        Try
            '雛形使用時の設定項目
            intFreeDay = 30 '試用期間日数
            strProductID1 = "8SS" '製品ID1プレフィックス
            strProductID2 = "KH" '製品ID2
            intPassHoushiki = 1 'PASS方式 0:EV(SS9.1以降、クライアントID必要) 1:ES
            strMemberHP = "http://www.vendor.example/pass/member_orca_hoken_kakunin.htm"  'シリアルナンバー表示、解除ボタンを表示するための会員様登録サイトURL

            'パス画面起動
            Dim myForm As New frmKaniPass
            myForm.ShowInTaskbar = False

            ' After this modal dialog closes, intUserComplet decides the path: -1 ends the whole
            ' application with End, 0 appends a trial label to the title, and any other value
            ' leaves the title unchanged.
            myForm.ShowDialog(Me)
            myForm.Dispose()

            'フリーorコンプリート判定
            If intUserComplet = -1 Then
                'キャンセルの場合
                End
            ElseIf intUserComplet = 0 Then
                Me.Text = Me.Text & " - 試用中"
            End If

            ' The return codes are ignored; these calls must fill strORCAIPAddress and the other
            ' settings before the check below.
            intRtn = Get_Sys() 'システム設定
            intRtn = Get_Sys_ORCA2() 'ORCA関連システム設定

            mnuHelpManual.Enabled = System.IO.File.Exists(basNetKyoutuu.Get_AppPath2 & "\manual.pdf")

            ' An empty address is treated as first use, and the settings dialog (its default
            ' instance) is shown before the connection string is built.
            If strORCAIPAddress.Length = 0 Then
                'ORCA設定が未実施の場合
                MessageBox.Show("ORCAの接続設定を行って下さい。", "初回起動", MessageBoxButtons.OK, MessageBoxIcon.Information)
                frmORCASetting2_2.ShowDialog(Me)
            End If

            ' The connection is opened once and kept in shared fields rather than locals, so later
            ' queries reuse it for the life of the form.
            strNpgsqlConnection = Create_Connection_Npgsql2()
            NpgsqlConn = New Npgsql.NpgsqlConnection(strNpgsqlConnection)
            NpgsqlCmd = New Npgsql.NpgsqlCommand
            NpgsqlConn.Open()

            intRtn = Set_Grid()
            txtSMonth.Value = Date.Today
        Catch ex As Exception
            ' Connection failure is recognised only by this text in the message. Because Set_Grid
            ' and the month default come after Open, a failed open leaves the grid without columns
            ' and the month picker unset.
            If ex.Message.IndexOf("接続の確立に失敗") >= 0 Then
                MessageBox.Show("ORCAに接続できません。", "ORCA接続エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                NpgsqlConnOpen = False
            Else
                MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Builds header and field arrays and passes them with the grid to DGV2EXCEL3, which fills the
    ''' .XLS template in the application folder. There is no Return, so the function yields 0.
    ''' </summary>
    Private Function Print_Start() As Integer
        Dim strPrintData() As String
        Dim strFieldData() As String
        Dim intRtn As Integer
        Dim intDetailEnd As Integer
        Dim datJH As Date

        ' Only entries 0 to 2 are filled; the rest stay Nothing.
        ReDim strPrintData(10)

        ' Entries 1 to 11 are blanked below; entry 0 stays Nothing.
        ReDim strFieldData(11)
        datJH = txtSMonth.Value
        strPrintData(0) = ""
        ' Each entry is a code and a value joined by a comma: J1 gets today's date in Japanese-era
        ' form, B3 the selected month as "yyyy年M月分", where a single-digit month has no leading
        ' zero.
        strPrintData(1) = "J1," & Convert_Date_Wareki(Date.Today, 1)
        strPrintData(2) = "B3," & datJH.ToString("yyyy年M月分")

        strFieldData(1) = ""
        strFieldData(2) = ""
        strFieldData(3) = ""
        strFieldData(4) = ""
        strFieldData(5) = ""
        strFieldData(6) = ""
        strFieldData(7) = ""
        strFieldData(8) = ""
        strFieldData(9) = ""
        strFieldData(10) = ""
        strFieldData(11) = ""


        'Printer設定
        strPrinterName2 = ""

        '印刷
        intRtn = DGV2EXCEL3(XlsReportCtrl1, dgvData, basNetKyoutuu.Get_AppPath2() & "\保険証未確認一覧.XLS", _
                            "保険証未確認一覧", 5, 40, strPrintData, 2, "J2", strFieldData, 0, intDetailEnd)

    End Function

#End Region

#Region " 関数 "
    Private Sub cmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnd.Click
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Builds one query for the month in txtSMonth and passes it to Set_Data; any exception is
    ''' shown in a message box.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim intRtn As Integer
        Dim strWWSQLBase As String 'クエリー
        Dim strWWSQL1 As String 'クエリー
        Dim strWWSQL2 As String 'クエリー
        Dim strWWSQL3 As String 'クエリー
        Dim strSTGUMATU As String
        Dim strETGUMATU As String
        Dim strSTGUMATUms As String

        Try
            GroupBox2.Text = "検索結果"

            ' Assuming the picker text reads "YYYY/MM", removing slashes and appending "01" gives
            ' "YYYYMM01", the first day of the month.
            strSTGUMATU = txtSMonth.Text.Replace("/", "") & "01"  '指定月の１日付
            strSTGUMATUms = Get_GetumatuDay(txtSMonth.Value.ToString)  '指定月の末日
            ' Both bounds become eight-digit yyyyMMdd strings, so the plain string comparisons in
            ' the WHERE clause order the same way the dates do.
            strETGUMATU = strSTGUMATUms.Replace("/", "") '指定月の末日

            ' SMonth is the first six characters of the visit date and is the same for every row
            ' of the month, so DISTINCT folds several visits by one patient under one insurance
            ' into a single row.
            strWWSQLBase = "SELECT DISTINCT tbl_ptnum.ptnum,tbl_ptinf.ptid,tbl_ptinf.kananame,tbl_ptinf.name,tbl_ptinf.sex,tbl_ptinf.birthday,tbl_ptinf.keitai_tel,tbl_ptinf.home_tel1," & _
                                    "substr(tbl_jyurrk.sryymd,1,6) AS SMonth, tbl_pthkninf.hknjanum,tbl_pthkninf.kigo,tbl_pthkninf.num,tbl_pthkninf.kakuninymd"

            ' Visits link to patients by ptid and hospnum, to insurance combinations through
            ' hkncombinum (cast to integer on the visit side), then to the patient's insurance
            ' details and patient number.
            strWWSQL1 = " FROM tbl_jyurrk INNER JOIN tbl_ptinf ON tbl_jyurrk.ptid = tbl_ptinf.ptid AND tbl_jyurrk.hospnum = tbl_ptinf.hospnum" & _
                        " INNER JOIN tbl_hkncombi ON tbl_jyurrk.ptid = tbl_hkncombi.ptid AND cast(tbl_jyurrk.hkncombinum AS integer) = tbl_hkncombi.hkncombinum" & _
                        " INNER JOIN tbl_pthkninf ON tbl_hkncombi.ptid = tbl_pthkninf.ptid AND tbl_hkncombi.hknid = tbl_pthkninf.hknid" & _
                        " INNER JOIN tbl_ptnum ON  tbl_ptnum.hospnum = tbl_ptinf.hospnum AND tbl_ptinf.ptid = tbl_ptnum.ptid"

            ' Keeps visits with hknkbn '0' and a non-empty insurer number inside the month whose
            ' confirmation date is before the month's first day. A blank kakuninymd also sorts
            ' before any digit string, so it passes this test.
            strWWSQL2 = " WHERE tbl_jyurrk.hknkbn='0' AND tbl_pthkninf.hknjanum<>'' AND tbl_jyurrk.sryymd>='" & strSTGUMATU & _
                            "' AND tbl_jyurrk.sryymd<='" & strETGUMATU & "'" & _
                            " AND tbl_pthkninf.kakuninymd<'" & strSTGUMATU & "'"

            strWWSQL3 = " ORDER BY kananame"
            ' The default is ordering by kana name; the second option switches to patient number.
            If optSort2.Checked = True Then
                strWWSQL3 = " ORDER BY ptnum"
            End If

            intRtn = Set_Data(strWWSQLBase & strWWSQL1 & strWWSQL2 & strWWSQL3)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the grid, runs the query, and adds one grid row per reader record, then shows the
    ''' count in the group box title. It returns 0 on success; after an exception it returns the
    ''' last value from the query call.
    ''' </summary>
    Private Function Set_Data(ByVal strWWSQL As String) As Integer
        Dim intRtn As Integer = 0
        Dim intCount1 As Integer = 0
        Dim intCount2 As Integer = 0
        Dim strSEX As String = ""
        Dim strValue As String

        Try
            Cursor.Current = Cursors.WaitCursor
            With dgvData
                .Visible = False

                '既存データをクリア
                If .Rows.Count > 0 Then
                    ' The upper bound is read once at loop start, so removing index 0 that many
                    ' times empties the grid.
                    For intCount1 = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next

                End If

                .Visible = True
            End With

            ' Results arrive through the shared NpgsqlDataRdr, not through a return value.
            intRtn = Execute_QueryNpgSQL(strWWSQL, 1)

            If Not NpgsqlDataRdr Is Nothing Then
                If NpgsqlDataRdr.HasRows = True Then

                    ' Starting at -1 makes the first increment point at row 0, which is only right
                    ' because the grid was emptied above.
                    intCount1 = -1
                    intCount2 = 0
                    With dgvData
                        .Visible = False

                        Do While NpgsqlDataRdr.Read 'Read は１レコード読込み、読込むデータが無い場合は False が返る

                            intCount1 += 1

                            .Rows.Add()
                            .Rows(intCount1).Cells(0).Value = NpgsqlDataRdr("ptnum").ToString.Trim
                            .Rows(intCount1).Cells(1).Value = NpgsqlDataRdr("name").ToString.Trim
                            .Rows(intCount1).Cells(2).Value = NpgsqlDataRdr("kananame").ToString.Trim
                            ' Only "2" is shown as female; any other value, blank included, is
                            ' shown as male.
                            strSEX = "男"
                            If NpgsqlDataRdr("sex").ToString = "2" Then strSEX = "女"
                            .Rows(intCount1).Cells(3).Value = strSEX
                            ' The birthday is converted to a Japanese-era string, while the
                            ' confirmation date below goes through Convert_ORCADate.
                            strValue = Convert_ORCADate_Wareki2(NpgsqlDataRdr("birthday").ToString)
                            .Rows(intCount1).Cells(4).Value = strValue
                            .Rows(intCount1).Cells(5).Value = NpgsqlDataRdr("keitai_tel").ToString.Trim
                            .Rows(intCount1).Cells(6).Value = NpgsqlDataRdr("home_tel1").ToString.Trim

                            strValue = Convert_ORCADate(NpgsqlDataRdr("kakuninymd").ToString.Trim)
                            .Rows(intCount1).Cells(7).Value = strValue

                            .Rows(intCount1).Cells(8).Value = NpgsqlDataRdr("hknjanum").ToString.Trim
                            .Rows(intCount1).Cells(9).Value = NpgsqlDataRdr("kigo").ToString.Trim
                            .Rows(intCount1).Cells(10).Value = NpgsqlDataRdr("num").ToString.Trim

                            '件数
                            intCount2 += 1

                            ' Lets the form repaint and handle input while long result sets load.
                            Application.DoEvents()

                        Loop

                        .Visible = True

                    End With

                    ' The reader is closed only in the has-rows path.
                    NpgsqlDataRdr.Close()

                End If
            End If

            ' If nothing was read, the count stays 0 and the title shows 0 件.
            GroupBox2.Text = "検索結果  " & intCount2.ToString & "件"

            intRtn = 0

        Catch ex As Exception
            ' The grid is made visible again here because the exception may have happened while it
            ' was hidden.
            dgvData.Visible = True
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Cursor.Current = Cursors.Default

        Return intRtn

    End Function

    ''' <summary>
    ''' Adds eleven columns in the fixed order Set_Data writes to (0 number through 10 insurance
    ''' number). Calling it again would add a second set of columns. It returns -1 on failure.
    ''' </summary>
    Private Function Set_Grid() As Integer
        Dim intRtn As Integer = 0
        Dim ColumnItem As DataGridViewColumn

        Cursor.Current = Cursors.WaitCursor
        Try
            With dgvData
                .Visible = False

                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column1", "患者番号")
                .Columns(0).HeaderText = "患者番号"
                .Columns(0).Width = 90
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column2", "患者名")
                .Columns(1).HeaderText = "患者名"
                .Columns(1).Width = 160
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column3", "フリガナ")
                .Columns(2).HeaderText = "フリガナ"
                .Columns(2).Width = 160
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column4", "性別")
                ' The header is shortened to "性" so the 40-pixel column can fit it.
                .Columns(3).HeaderText = "性"
                .Columns(3).Width = 40
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column5", "生年月日")
                .Columns(4).HeaderText = "生年月日"
                .Columns(4).Width = 90
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column6", "携帯電話")
                .Columns(5).HeaderText = "携帯電話"
                .Columns(5).Width = 120
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column7", "連絡先昼")
                .Columns(6).HeaderText = "連絡先昼"
                .Columns(6).Width = 120
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column8", "確認日")
                .Columns(7).HeaderText = "確認日"
                .Columns(7).Width = 90
                .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column9", "保険者No")
                .Columns(8).HeaderText = "保険者No"
                .Columns(8).Width = 80
                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column10", "記号")
                .Columns(9).HeaderText = "記号"
                .Columns(9).Width = 110
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column11", "番号")
                .Columns(10).HeaderText = "番号"
                .Columns(10).Width = 110
                .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


            End With

            ' Header-click sorting is turned off so rows keep the order chosen in the SQL ORDER
            ' BY.
            For Each ColumnItem In dgvData.Columns
                ColumnItem.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            With dgvData
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .Visible = True
            End With

            intRtn = 0

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            intRtn = -1
        End Try

        Return intRtn

    End Function

    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        Dim intRtn As Integer

        ' An empty grid means no search has been run yet or the search found nothing, so preview
        ' is refused.
        If dgvData.Rows.Count = 0 Then
            MessageBox.Show("検索を実行後に行って下さい。", "データなし", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        intRtn = Print_Start()

    End Sub

    ''' <summary>
    ''' Asks for a CSV file name, confirms any overwrite, and writes the grid with DGV2CSV.
    ''' </summary>
    Private Sub cmdOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOut.Click
        Dim intRtn As Integer
        Dim strFilename As String = ""
        Dim strBuf As String

        If dgvData.Rows.Count = 0 Then
            MessageBox.Show("検索を実行後に行って下さい。", "データなし", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '保存するファイル名を取得
        strBuf = Save_FileName("保険証未確認一覧-" & Date.Now.ToString("yyyyMMdd-HHmmss") & ".csv", Get_AppPath2, "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*", "保存するファイル名の指定")
        ' An empty name is treated as a cancel. The suggested name carries a yyyyMMdd-HHmmss
        ' stamp, and the dialog opens in the application folder.
        If strBuf.Length = 0 Then
            MessageBox.Show("保存するファイル名を指定して下さい。", "保存ファイル指定なし", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Answering No leaves the existing file untouched and aborts the export.
        If System.IO.File.Exists(strBuf) Then
            If MessageBox.Show("同じ名前のファイルが存在します。上書きしますか？", "上書き確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        ' DGV2CSV returns 0 on success; any other value is reported as a failure.
        intRtn = DGV2CSV(dgvData, strBuf)

        If intRtn = 0 Then
            MessageBox.Show(strBuf & "で出力しました。", "CSVファイル出力", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("CSVファイルに失敗しました。", "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Cursor.Current = Cursors.Default

    End Sub
End Class
