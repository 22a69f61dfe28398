Imports System.Configuration
Imports System.Data.Common
Imports System.IO

''' <summary>
''' Settings and state shared by Form1 and Form2, the error log, the IP conversions and the .mdb
''' access. The .mdb files are opened through the provider that the config's MdbProvider names.
''' </summary>
Module Module1

    '設定ファイルのフォルダ
    Public SettingIniPathName As String
    'データベースファイル最上位フォルダ
    Public MdbPath As String
    '親プログラム名
    Public ParentProductName As String
    '検索幅(分)
    Public SearchInterval As Integer = 5
    '文字サイズ
    Public FontSize As Single
    'LogファイルとHostファイルのフルパス
    Public MdbLogPathName As String
    Public MdbHostPathName As String
    'MdbGetTableNamesで読み込んだテーブル名
    Public TableNames() As String
    'デバッグ表示
    Public DebugFlg As Boolean

    'エラーログ(設定ファイルのフォルダに追記)
    Public Sub ErrorSave(ByVal msg As String)
        Try
            ' AppendAllText creates Error.log when it is missing but not its folder, so the folder
            ' is made first.
            If Directory.Exists(SettingIniPathName) = False Then
                Directory.CreateDirectory(SettingIniPathName)
            End If
            ' One line per entry: local time to the second, a space, then the message.
            File.AppendAllText(SettingIniPathName & "\" & "Error.log", Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & msg & vbNewLine)
        Catch ex As Exception
            'ログが書けなくても処理は続ける
        End Try
    End Sub

    ''' <summary>
    ''' "192.168.0.1" to the stored form: the four bytes in network order read as a signed Int32.
    ''' Text that is not a dotted IPv4 address gives 0.
    ''' </summary>
    Public Function IPtoInt(ByVal ipstr As String) As Integer
        Dim ips() As String
        Dim b As Byte
        Dim ipval As Integer = 0

        ips = ipstr.Split(".")
        If ips.Length <> 4 Then
            Return 0
        End If
        For i As Integer = 0 To 3
            If Byte.TryParse(ips(i), b) = False Then
                Return 0
            End If
            ipval = (ipval << 8) Or b
        Next
        Return ipval
    End Function

    'IPtoIntの逆変換
    Public Function InttoIP(ByVal ipval As Integer) As String
        ' Integer >> keeps the sign, so And 255 is what cuts out each byte: -1062731775 gives 192,
        ' 168, 0 and 1.
        Return ((ipval >> 24) And 255).ToString & "." & ((ipval >> 16) And 255).ToString & "." _
             & ((ipval >> 8) And 255).ToString & "." & (ipval And 255).ToString
    End Function

    'ユーザーテーブル名をTableNamesに読み込む
    Public Function MdbGetTableNames(ByVal path As String) As Boolean
        Dim names As New List(Of String)
        Try
            Using con As DbConnection = MdbConnection(MdbFactory(), path)
                con.Open()
                For Each row As DataRow In con.GetSchema("Tables").Rows
                    ' Rows of any other TABLE_TYPE that the provider lists are left out.
                    If row("TABLE_TYPE").ToString = "TABLE" Then
                        names.Add(row("TABLE_NAME").ToString)
                    End If
                Next
            End Using
        Catch ex As Exception
            ErrorSave("MdbGetTableNames(" + path + "): " + ex.ToString)
            ' TableNames is replaced only after a full read, so on failure it keeps the names from
            ' the last successful call.
            Return False
        End Try
        TableNames = names.ToArray
        Return True
    End Function

    'SQLの結果をdtに読み込む(列はクエリから作成)
    Public Function MdbDataAdapterFill(ByVal path As String, ByVal sql As String, ByVal dt As DataTable) As Boolean
        Try
            Dim factory As DbProviderFactory = MdbFactory()
            ' The connection is not opened here; Fill opens a closed connection itself and closes
            ' it again.
            Using con As DbConnection = MdbConnection(factory, path)
                Using da As DbDataAdapter = factory.CreateDataAdapter()
                    da.SelectCommand = con.CreateCommand()
                    da.SelectCommand.CommandText = sql
                    ' Rows are added to whatever dt already holds, so a caller that wants only
                    ' this result must clear it first.
                    da.Fill(dt)
                End Using
            End Using
        Catch ex As Exception
            ErrorSave("MdbDataAdapterFill(" + path + ", " + sql + "): " + ex.ToString)
            Return False
        End Try
        Return True
    End Function

    Private Function MdbFactory() As DbProviderFactory
        ' The provider is looked up by the invariant name in MdbProvider on every call; an
        ' unregistered name throws, and both callers catch and log it.
        Return DbProviderFactories.GetFactory(ConfigurationManager.AppSettings("MdbProvider"))
    End Function

    Private Function MdbConnection(ByVal factory As DbProviderFactory, ByVal path As String) As DbConnection
        Dim con As DbConnection = factory.CreateConnection()
        ' The provider part is fixed; only Data Source follows path.
        con.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path
        Return con
    End Function

End Module
