' 代替（スタブ）: 市販の日付入力コントロール WakoDateTimePicker.WakoDateTimePicker の代わり。
' フォームが使う CustomFormat, Format, Value, Text などは標準の DateTimePicker がそのまま受け持つ。
Namespace WakoDateTimePicker
    Public Class WakoDateTimePicker
        Inherits System.Windows.Forms.DateTimePicker
    End Class
End Namespace
