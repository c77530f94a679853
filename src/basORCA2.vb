''' <summary>
''' Holds the PostgreSQL connection settings and the shared Npgsql connection, command and reader as
''' module-wide state for the forms. Settings are loaded from and saved to an INI file named after
''' the program and kept in its folder, through Get_INI and Put_INI. Create_Connection_Npgsql2 turns
''' the current fields into a connection string. Execute_QueryNpgSQL runs SQL on the shared objects,
''' so NpgsqlConn must already be open and NpgsqlCmd assigned before it is called; NpgsqlDataRdr
''' holds the one current reader.
''' </summary>
Module basORCA2
#Region " 変数定義 "
    'ORCA接続設定
    Public strORCAIPAddress As String = "" 'ORCAサーバーのアドレス（未設定は空）
    ''' <summary>
    ''' These defaults equal the ones Get_Sys_ORCA2 passes to Get_INI, so a missing file gives the
    ''' same values as before loading.
    ''' </summary>
    Public strORCAPort As String = "5432" 'ポート
    Public strORCADatabase As String = "orca" 'データベース名
    Public strORCAUser As String = "orca" 'ユーザー
    Public strORCAPassword As String = "" 'パスワード

    'ORCA接続
    Public strNpgsqlConnection As String
    Public NpgsqlConn As Npgsql.NpgsqlConnection
    Public NpgsqlCmd As Npgsql.NpgsqlCommand
    Public NpgsqlDataRdr As Npgsql.NpgsqlDataReader
    Public NpgsqlConnOpen As Boolean
#End Region

#Region " ORCA設定 "
    ''' <summary>
    ''' ORCA設定を保存するINIファイル（プログラムのフォルダのプログラム名.ini）
    ''' </summary>
    Friend Function Get_INIPath_ORCA2() As String
        ' For a program file named app.exe this gives app.ini in the same folder.
        Return System.IO.Path.Combine(Get_AppPath2(), Get_AppExeName2() & ".ini")
    End Function

    ''' <summary>
    ''' ORCA設定を読み込む（未保存の場合 strORCAIPAddress は空）
    ''' </summary>
    ''' <returns>0:正常 , 0以外:異常</returns>
    Public Function Get_Sys_ORCA2() As Integer
        Dim strINIPath As String = Get_INIPath_ORCA2()

        ' A missing file or key gives an empty address, which callers can test to tell that
        ' nothing has been saved.
        strORCAIPAddress = Get_INI(strINIPath, "ORCA", "IPAddress", "")
        strORCAPort = Get_INI(strINIPath, "ORCA", "Port", "5432")
        strORCADatabase = Get_INI(strINIPath, "ORCA", "Database", "orca")
        strORCAUser = Get_INI(strINIPath, "ORCA", "User", "orca")
        strORCAPassword = Get_INI(strINIPath, "ORCA", "Password", "")
        ' Returns 0 whenever it returns; a read error is not caught here and propagates.
        Return 0
    End Function

    ''' <summary>
    ''' ORCA設定を保存する
    ''' </summary>
    ''' <returns>0:正常 , 0以外:異常</returns>
    Public Function Put_Sys_ORCA2() As Integer
        Dim strINIPath As String = Get_INIPath_ORCA2()

        Try
            ' Each Put_INI rereads and rewrites the file, so if one call fails, the keys written
            ' before it stay saved.
            Put_INI(strINIPath, "ORCA", "IPAddress", strORCAIPAddress)
            Put_INI(strINIPath, "ORCA", "Port", strORCAPort)
            Put_INI(strINIPath, "ORCA", "Database", strORCADatabase)
            Put_INI(strINIPath, "ORCA", "User", strORCAUser)
            Put_INI(strINIPath, "ORCA", "Password", strORCAPassword)
            Return 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End Try
    End Function
#End Region

#Region " ORCA接続 "
    ''' <summary>
    ''' ORCA設定から接続文字列を作る
    ''' </summary>
    Public Function Create_Connection_Npgsql2() As String
        Dim objBuilder As New Npgsql.NpgsqlConnectionStringBuilder

        objBuilder.Host = strORCAIPAddress
        ' CInt throws on a port that is not a number, and the caller must handle that.
        objBuilder.Port = CInt(strORCAPort)
        objBuilder.Database = strORCADatabase
        objBuilder.Username = strORCAUser
        objBuilder.Password = strORCAPassword
        Return objBuilder.ConnectionString
    End Function

    ''' <summary>
    ''' 開いている NpgsqlConn でクエリーを実行する
    ''' </summary>
    ''' <param name="intMode">1:結果を NpgsqlDataRdr に返す , それ以外:結果なし</param>
    ''' <returns>0:正常 , 0以外:異常（NpgsqlDataRdr は Nothing）</returns>
    Public Function Execute_QueryNpgSQL(ByVal strSQL As String, ByVal intMode As Integer) As Integer
        Try
            '前回のリーダー（0件で閉じられていないもの）を閉じる
            If NpgsqlDataRdr IsNot Nothing AndAlso NpgsqlDataRdr.IsClosed = False Then NpgsqlDataRdr.Close()
            ' Clearing the reader before executing is what leaves NpgsqlDataRdr as Nothing when
            ' the query fails.
            NpgsqlDataRdr = Nothing

            NpgsqlCmd.Connection = NpgsqlConn
            NpgsqlCmd.CommandText = strSQL
            If intMode = 1 Then
                ' The reader stays open for the caller to read; the caller closes it, or the next
                ' call here does.
                NpgsqlDataRdr = NpgsqlCmd.ExecuteReader()
            Else
                NpgsqlCmd.ExecuteNonQuery()
            End If
            Return 0

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Errors are shown and returned as -1 rather than thrown.
            Return -1
        End Try
    End Function
#End Region

End Module
