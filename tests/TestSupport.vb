' テストの共通処理: モーダルダイアログへの応答、ORCA の代わりの DB へのデータ投入
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module TestSupport
    'xdg-open の代わりに、渡されたファイルを記録するスクリプトを PATH の先頭に置く
    Private ReadOnly OpenedLog As String = IO.Path.GetTempPath() & "orca-test-opened.log"

    ''' <summary>
    ''' Runs once before any member of the module is first used. The PATH change applies to this
    ''' process and to processes it starts afterwards. The script's "&gt;" overwrites the log, so
    ''' the log holds only the latest argument.
    ''' </summary>
    Sub New()
        Dim strBin As String = IO.Path.GetTempPath() & "orca-test-bin"
        IO.Directory.CreateDirectory(strBin)
        IO.File.WriteAllText(strBin & "/xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" > '" & OpenedLog & "'" & vbLf)
        Process.Start("chmod", "+x " & strBin & "/xdg-open").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", strBin & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>
    ''' These are responders for Dialogs. Trial works only on a frmKaniPass and Accept needs an
    ''' AcceptButton; otherwise the cast throws, Dialogs records the failure and cancels the dialog.
    ''' Ok and Cancel just set DialogResult, which closes a modal form.
    ''' </summary>
    Public ReadOnly Trial As Action(Of Form) = Sub(d) CType(d, frmKaniPass).cmdTrial.PerformClick()
    Public ReadOnly Ok As Action(Of Form) = Sub(d) d.DialogResult = DialogResult.OK
    Public ReadOnly Accept As Action(Of Form) = Sub(d) CType(d.AcceptButton, Button).PerformClick()
    Public ReadOnly Cancel As Action(Of Form) = Sub(d) d.DialogResult = DialogResult.Cancel

    ''' <summary>パス画面を試用で抜けて frmMain を開く</summary>
    Public Function StartMain() As frmMain
        ' Show runs the form's loading synchronously. The title assertion confirms the form ended
        ' up in trial mode.
        Dim f As New frmMain
        f.Show()
        Assert.Equal("ORCA　保険証未確認一覧 - 試用中", f.Text)
        Return f
    End Function

    Public Sub WriteIni(Optional ByVal intPort As Integer = 5432)
        ' Overwrites any existing INI file. Only the port varies; the address and password stay
        ' fixed.
        IO.File.WriteAllLines(Get_INIPath_ORCA2(), {"[ORCA]", "IPAddress=127.0.0.1", "Port=" & intPort, "Password=orca"})
    End Sub

    ''' <summary>action が xdg-open に渡したファイル</summary>
    Public Function OpenedBy(ByVal action As Action) As String
        ' Deleting first keeps a previous test's log from being read as this action's result.
        IO.File.Delete(OpenedLog)
        action()
        ' Polls for about 5 seconds (50 × 100 ms). The length check skips a log the script has
        ' created but not yet written. Returns "" on timeout.
        For intTry As Integer = 1 To 50
            If IO.File.Exists(OpenedLog) AndAlso New IO.FileInfo(OpenedLog).Length > 0 Then Return IO.File.ReadAllText(OpenedLog).Trim
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    ''' <summary>患者、保険、受診を入れる（患者番号は ptid の5桁、偶数は女）</summary>
    Public Sub AddPatient(ByVal intId As Integer, ByVal strKana As String, ByVal strKakunin As String, ByVal strHknjanum As String,
                          ByVal strHknkbn As String, ByVal ParamArray strVisits() As String)
        ' Exec binds the values in order to @id, @p1, @p2 and @p3. For example, id 7 gives patient
        ' number '00007' and sex '1', while id 8 gives sex '2'.
        Exec("INSERT INTO tbl_ptnum VALUES (1, @id, lpad(@id::text, 5, '0'));" &
             "INSERT INTO tbl_ptinf VALUES (1, @id, @p1, '患者' || @id, (2 - @id % 2)::text, '19890108', '090-1111-2222', '03-3333-4444');" &
             "INSERT INTO tbl_hkncombi VALUES (@id, 1, 1);" &
             "INSERT INTO tbl_pthkninf VALUES (@id, 1, @p2, '記号' || @id, '番号' || @id, @p3)", intId, strKana, strHknjanum, strKakunin)
        For Each strVisit As String In strVisits
            ' Each visit is a separate insert, with the visit string as @p1 and strHknkbn as @p2.
            Exec("INSERT INTO tbl_jyurrk VALUES (1, @id, @p1, '0001', @p2)", intId, strVisit, strHknkbn)
        Next
    End Sub

    Public Sub ClearTables()
        Exec("TRUNCATE tbl_ptnum, tbl_ptinf, tbl_jyurrk, tbl_hkncombi, tbl_pthkninf")
    End Sub

    Public Sub Exec(ByVal strSQL As String, ByVal ParamArray objValues() As Object)
        ' Opens a new connection for each call. The first value is named "id" and the rest "p1",
        ' "p2" and so on, so the SQL must use those names.
        Using cn As New Npgsql.NpgsqlConnection("Host=127.0.0.1;Database=orca;Username=orca;Password=orca"), cmd As New Npgsql.NpgsqlCommand(strSQL, cn)
            For intCnt As Integer = 0 To objValues.Length - 1
                cmd.Parameters.AddWithValue(If(intCnt = 0, "id", "p" & intCnt), objValues(intCnt))
            Next
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module

''' <summary>
''' モーダルダイアログが開くたびに渡された順に応答する。応答の残っていないダイアログはキャンセルで閉じる。
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Private ReadOnly answers As New Queue(Of Action(Of Form))
    ''' <summary>
    ''' Lets each form be answered once, although the timer keeps seeing it while it stays open.
    ''' </summary>
    Private ReadOnly handled As New HashSet(Of Form)
    Private WithEvents tmrCheck As New Timer With {.Interval = 50}
    Private failure As Runtime.ExceptionServices.ExceptionDispatchInfo
    Public ReadOnly Texts As New List(Of String) 'MessageBox の本文、フォームのタイトル

    Public Sub New(ByVal ParamArray actions() As Action(Of Form))
        Array.ForEach(actions, AddressOf answers.Enqueue)
        tmrCheck.Start()
    End Sub

    Private Sub tmrCheck_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrCheck.Tick
        ' Iterates over a snapshot of the open forms.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.Visible AndAlso handled.Add(f) Then
                ' Forms that have a private msgbox_text field report that text; all other forms
                ' report their title.
                Dim fi As Reflection.FieldInfo = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Texts.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                Dim answer As Action(Of Form) = If(answers.Count > 0, answers.Dequeue(), Cancel)
                ' The answer is posted to the form's message loop and runs after this tick
                ' returns.
                f.BeginInvoke(New Action(Sub()
                    Try
                        answer(f)
                    Catch ex As Exception
                        ' Keeps only the first exception and cancels the dialog so the waiting
                        ' test can continue.
                        If failure Is Nothing Then failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                        f.DialogResult = DialogResult.Cancel
                    End Try
                End Sub))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrCheck.Dispose()
        ' Rethrows a responder's exception with its original stack when the object is disposed.
        failure?.Throw()
    End Sub
End Class
