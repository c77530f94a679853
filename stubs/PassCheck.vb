' 代替（スタブ）: パスコード（ライセンス）照合の代わり。本物の照合は入手できないため、
' どのパスコードも常に拒否する。ここで登録済みになることはない。
Namespace KaniPass
    Public Class PassCheck
        Public Shared Function Check_Pass(ByVal strProductID As String, ByVal strPassCode As String) As Boolean
            Return False
        End Function
    End Class
End Namespace
