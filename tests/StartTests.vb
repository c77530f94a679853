''' <summary>
''' Tests of start-up through StartMain: trial start, first-run settings, a failed connection, the
''' settings menu and the licence dialog. Handlers passed to Dialogs answer modal windows in the
''' order they appear, and dlg.Texts lists one text per window. Most tests first call WriteIni to
''' set up the INI file; the licence tests instead set the module fields themselves through
''' ShowPass.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Start_TrialOpensConnectedMainWindow()
        WriteIni()
        Using dlg As New Dialogs(Trial)
            Dim f As frmMain = StartMain()
            Assert.Equal(Data.ConnectionState.Open, NpgsqlConn.State)
            Assert.Equal(11, f.dgvData.Columns.Count)
            ' The month picker starts on the current month, shown as yyyy/MM.
            Assert.Equal(Date.Today.ToString("yyyy/MM"), f.txtSMonth.Text)
            Assert.Single(dlg.Texts)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FirstRun_AsksForSettings_SavesThem_AndNextStartUsesThem()
        ' Deleting the INI file leaves the address empty, which triggers the settings prompt.
        IO.File.Delete(Get_INIPath_ORCA2())
        Using dlg As New Dialogs(Trial, Ok, Sub(d)
            Dim s As frmORCASetting2_2 = CType(d, frmORCASetting2_2)
            ' The form shows the same defaults that Get_Sys_ORCA2 uses when the file is missing.
            Assert.Equal({"", "5432", "orca", "orca"}, {s.txtIPAddress.Text, s.txtPort.Text, s.txtDatabase.Text, s.txtUser.Text})
            ' An empty address is refused with a message, answered by the last Ok handler.
            s.cmdOK.PerformClick() 'アドレスが空
            s.txtIPAddress.Text = "127.0.0.1"
            s.txtPassword.Text = "orca"
            s.cmdOK.PerformClick()
        End Sub, Ok)
            StartMain().Close()
            ' Order: the pass dialog's text, the prompt for settings, the settings form, then its
            ' validation message.
            Assert.Equal({"ORCA　保険証未確認一覧", "ORCAの接続設定を行って下さい。", "ORCA設定", "ORCAのIPアドレスを入力して下さい。"}, dlg.Texts)
        End Using
        Assert.Equal(Data.ConnectionState.Open, NpgsqlConn.State)
        ' Closing the connection means the next start must open it again from the saved file, this
        ' time without the prompt.
        NpgsqlConn.Close()
        Using dlg As New Dialogs(Trial)
            StartMain().Close()
            Assert.Single(dlg.Texts)
        End Using
        Assert.Equal(Data.ConnectionState.Open, NpgsqlConn.State)
    End Sub

    <Fact>
    Public Sub WrongPort_ShowsError_AndWindowStaysOpen()
        WriteIni(1)
        Using dlg As New Dialogs(Trial, Ok)
            Dim f As frmMain = StartMain()
            ' The connection fails: one error box follows the pass dialog, and the main window
            ' stays visible but not connected.
            Assert.Equal(2, dlg.Texts.Count)
            Assert.True(f.Visible)
            Assert.NotEqual(Data.ConnectionState.Open, NpgsqlConn.State)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SettingsMenu_ShowsSavedValues_AndSavesEdits()
        WriteIni()
        Using dlg As New Dialogs(Trial, Sub(d)
            Dim s As frmORCASetting2_2 = CType(d, frmORCASetting2_2)
            Assert.Equal({"127.0.0.1", "orca"}, {s.txtIPAddress.Text, s.txtPassword.Text})
            s.txtDatabase.Text = "orca2"
            s.cmdOK.PerformClick()
        End Sub)
            Dim f As frmMain = StartMain()
            f.mnuToolORCA.PerformClick()
            f.Close()
        End Using
        ' The edit reaches the file, and the other keys keep their values.
        Assert.Equal({"127.0.0.1", "5432", "orca2"}, {"IPAddress", "Port", "Database"}.Select(Function(k) Get_INI(Get_INIPath_ORCA2(), "ORCA", k, "")))
    End Sub

    <Fact>
    Public Sub PassDialog_RefusesCodes_AndCancelEnds()
        Using dlg As New Dialogs(Sub(d)
            Dim p As frmKaniPass = CType(d, frmKaniPass)
            p.cmdRegist.PerformClick()
            p.txtPass.Text = "ABCD-1234-EFGH"
            p.cmdRegist.PerformClick()
            ' A refused code keeps the dialog open.
            Assert.True(p.Visible)
            p.cmdCancel.PerformClick()
        End Sub, Ok, Ok)
            ShowPass()
            Assert.Equal({"パスコードを入力して下さい。", "パスコードが正しくありません。"}, dlg.Texts.Skip(1))
        End Using
        ' ShowPass set 0, so -1 here shows that Load reset the value and Cancel left it.
        Assert.Equal(-1, intUserComplet)
    End Sub

    <Fact>
    Public Sub PassDialog_AfterTrialDays_RefusesTrial()
        ' The key name is Software\ followed by strProductID1 and strProductID2 as ShowPass sets
        ' them, the same key Get_RestDay reads.
        Const strKey As String = "HKEY_CURRENT_USER\Software\8SSKH"
        ' The current FirstDay is kept, or today's date when none is stored, so that Finally can
        ' put it back.
        Dim objFirstDay As Object = Microsoft.Win32.Registry.GetValue(strKey, "FirstDay", Date.Today.ToString("yyyyMMdd"))
        ' A first day 30 days ago with intFreeDay 30 leaves 30 - 30 = 0 days.
        Microsoft.Win32.Registry.SetValue(strKey, "FirstDay", Date.Today.AddDays(-30).ToString("yyyyMMdd"))
        Try
            Using dlg As New Dialogs(Sub(d)
                Dim p As frmKaniPass = CType(d, frmKaniPass)
                Assert.Equal("試用期間の残り：0日", p.lblRestDay.Text)
                ' The trial button is refused with a message, so Cancel is needed to close the
                ' dialog.
                p.cmdTrial.PerformClick()
                p.cmdCancel.PerformClick()
            End Sub, Ok)
                ShowPass()
                Assert.Equal("試用期間が終了しました。パスコードを登録して下さい。", dlg.Texts(1))
            End Using
            Assert.Equal(-1, intUserComplet)
        Finally
            Microsoft.Win32.Registry.SetValue(strKey, "FirstDay", objFirstDay)
        End Try
    End Sub

    'frmMain_Load と同じ設定でパス画面を開く
    Private Sub ShowPass()
        intFreeDay = 30
        strProductID1 = "8SS"
        strProductID2 = "KH"
        ' Starting from 0 lets the tests see whether the dialog changed the value.
        intUserComplet = 0
        Using p As New frmKaniPass
            p.ShowDialog()
        End Using
    End Sub
End Class
