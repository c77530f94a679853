Module basKaniPass
#Region " 変数定義 "
    'パス画面の設定項目（frmMain_Load で設定する）
    Public intFreeDay As Integer '試用期間日数
    Public strProductID1 As String '製品ID1プレフィックス
    Public strProductID2 As String '製品ID2
    Public intPassHoushiki As Integer 'PASS方式（1:ES のみ使用）
    Public strMemberHP As String '会員様登録サイトURL

    'パス画面の結果 -1:キャンセル 0:試用 1:登録済み
    Public intUserComplet As Integer = -1
#End Region
End Module
