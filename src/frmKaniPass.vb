''' <summary>
''' Licence dialog that reports its outcome through the module-wide intUserComplet: -1 when closed
''' any other way, 0 for trial use, 1 after an accepted pass code. On load it shows the product ID
''' and works out the remaining trial days once, from a first-use date kept in the current user's
''' registry; the trial button then checks that stored count. The registry key and the pass check
''' both use strProductID1 joined to strProductID2, so those fields and intFreeDay must be set
''' before the form is shown.
''' </summary>
Public Class frmKaniPass
#Region " 変数定義 "
    Private intRestDay As Integer '試用期間の残り日数
#End Region

#Region " 関数 "
    Private Sub frmKaniPass_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Resetting here makes closing with the window's close box count as cancel, whatever value
        ' the caller set before.
        intUserComplet = -1 '閉じた場合はキャンセル
        lblProductID.Text = "製品ID：" & strProductID1 & strProductID2
        intRestDay = Get_RestDay()
        lblRestDay.Text = "試用期間の残り：" & intRestDay.ToString & "日"
    End Sub

    ''' <summary>
    ''' 試用期間の残り日数。初回起動日を記録し、そこからの経過日数を試用期間日数から引く。
    ''' 記録が読めない場合や起動日より前の日付の場合は 0（試用終了）。
    ''' </summary>
    Private Function Get_RestDay() As Integer
        Dim strFirstDay As String
        Dim datFirstDay As Date
        Dim intDays As Integer

        Try
            ' CreateSubKey opens the key or creates it, so the first run needs no setup.
            Using objKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\" & strProductID1 & strProductID2)
                strFirstDay = CStr(objKey.GetValue("FirstDay", ""))
                ' The first call records today, so the trial count starts on the first display of
                ' this dialog.
                If strFirstDay = "" Then
                    strFirstDay = Date.Today.ToString("yyyyMMdd")
                    objKey.SetValue("FirstDay", strFirstDay)
                End If
            End Using
            datFirstDay = Date.ParseExact(strFirstDay, "yyyyMMdd", Nothing)
            ' Example with intFreeDay 30: a first day 10 days ago leaves 20, and one 30 or more
            ' days ago leaves 0.
            intDays = (Date.Today - datFirstDay).Days
            ' A first day in the future, as after setting the clock back, ends the trial.
            If intDays < 0 Then Return 0
            Return Math.Max(intFreeDay - intDays, 0)
        Catch ex As Exception
            ' Any registry or parse failure, such as a FirstDay value not in yyyyMMdd form, ends
            ' the trial.
            Return 0
        End Try
    End Function

    Private Sub cmdTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTrial.Click
        If intRestDay <= 0 Then
            MessageBox.Show("試用期間が終了しました。パスコードを登録して下さい。", "試用期間終了", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        intUserComplet = 0
        Me.Close()
    End Sub

    Private Sub cmdRegist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegist.Click
        If txtPass.Text.Trim.Length = 0 Then
            MessageBox.Show("パスコードを入力して下さい。", "パスコード未入力", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The pass code is checked with its leading and trailing spaces removed.
        If KaniPass.PassCheck.Check_Pass(strProductID1 & strProductID2, txtPass.Text.Trim) = False Then
            MessageBox.Show("パスコードが正しくありません。", "パスコードエラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        intUserComplet = 1
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub lnkMemberHP_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMemberHP.LinkClicked
        ' The address goes straight to Process.Start, unlike Open_File, which uses xdg-open on
        ' Unix.
        Process.Start(strMemberHP)
    End Sub
#End Region
End Class
