''' <summary>
''' Both functions build the path of an INI file in the application folder, named from
''' basNetKyoutuu.Get_AppExeName2 plus ".ini". Each returns 0 without reading or writing that file.
''' </summary>
Module basORCA_Hoken_Kakunin
#Region "システム処理"
    ''' <summary>
    ''' コントロールデータを設定する
    ''' </summary>
    ''' <returns>0:正常 , 0以外:異常</returns>
    ''' <remarks></remarks>
    Public Function Get_Sys() As Integer
        '返り値
        Get_Sys = 0
        Dim strINIPath As String

        '値を取得するINIファイルのパスを生成
        strINIPath = basNetKyoutuu.Get_AppPath2
        ' A backslash is added only when missing, so "C:\App" becomes "C:\App\" and "C:\App\" does
        ' not get a second one.
        If strINIPath.EndsWith("\") = False Then
            strINIPath = strINIPath & "\"
        End If
        ' For example, a name of "Prog" gives "C:\App\Prog.ini".
        strINIPath = strINIPath & basNetKyoutuu.Get_AppExeName2 & ".ini"
        Return Get_Sys

    End Function
    ''' <summary>
    ''' コントロールデータを退避する
    ''' </summary>
    ''' <returns>0:正常 , 0以外:異常</returns>
    ''' <remarks></remarks>
    Public Function Put_Sys() As Integer
        ' Put_Sys returns this 0, since no later line assigns its result.
        Put_Sys = 0
        Dim strINIPath As String

        '値を取得するINIファイルのパスを生成
        strINIPath = basNetKyoutuu.Get_AppPath2
        If strINIPath.EndsWith("\") = False Then
            strINIPath = strINIPath & "\"
        End If
        strINIPath = strINIPath & basNetKyoutuu.Get_AppExeName2 & ".ini"


    End Function


#End Region

End Module
