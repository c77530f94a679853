''' <summary>
''' Edits the module-wide connection fields of basORCA2: Load copies them into the text boxes, and
''' OK requires an address, copies the boxes back and saves them with Put_Sys_ORCA2. The form closes
''' only when saving returns 0, so a failed save keeps the edits on screen; Cancel closes without
''' changing anything.
''' </summary>
Public Class frmORCASetting2_2
#Region " 関数 "
    ''' <summary>
    ''' 保存されている設定（未保存の場合は既定値）を表示する
    ''' </summary>
    Private Sub frmORCASetting2_2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtIPAddress.Text = strORCAIPAddress
        txtPort.Text = strORCAPort
        txtDatabase.Text = strORCADatabase
        txtUser.Text = strORCAUser
        txtPassword.Text = strORCAPassword
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtIPAddress.Text.Trim.Length = 0 Then
            MessageBox.Show("ORCAのIPアドレスを入力して下さい。", "入力エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtIPAddress.Focus()
            Exit Sub
        End If

        strORCAIPAddress = txtIPAddress.Text.Trim
        strORCAPort = txtPort.Text.Trim
        strORCADatabase = txtDatabase.Text.Trim
        strORCAUser = txtUser.Text.Trim
        strORCAPassword = txtPassword.Text
        If Put_Sys_ORCA2() = 0 Then Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
#End Region
End Class
