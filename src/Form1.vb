''' <summary>
''' Shows one day of a log database: it opens a log file and a matching host-name file, draws a
''' 24-hour bar chart of row counts per five-minute bucket, and groups the rows of a chosen time
''' window into two ranked lists, one by source and one by destination. Opening a file or picking a
''' date runs MdbFileCheck, which sets current_day and the module-level paths. Count then fills
''' GrpDt and GraphDrow draws it. Aggregate fills ShortDt and the three host tables, which the
''' list-click handlers, GetHostName and GetMacAddress read, so Aggregate must run before them.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Result of Count's GROUP BY. Column kensuu holds the row count. Column 1, the unnamed bucket
    ''' expression, holds day, hour and minute as DDHHMM with the minutes floored to five; GraphDrow
    ''' reads it by that position.
    ''' </summary>
    Dim GrpDt As New DataTable
    ''' <summary>
    ''' Date of the loaded day. MdbFileCheck sets it to midnight of the date in the file name.
    ''' GraphDrow and Aggregate take its Day to build date_time bounds, and
    ''' DateTimePicker1_ValueChanged compares the picked date with it to skip reloading the same
    ''' day.
    ''' </summary>
    Dim current_day As DateTime
    ''' <summary>
    ''' Every LogDataTable row of the current window, filled by Aggregate. The two list-building
    ''' loops, DataGridView1 and both MoreInfoAggregate functions all read this one table.
    ''' </summary>
    Dim ShortDt As New DataTable
    ''' <summary>
    ''' This table, HostDtCopy and DnsHostDtCopy hold the host-file rows whose lifetime overlaps the
    ''' window. Aggregate refills all three before each pass of lookups.
    ''' </summary>
    Dim IpMacDhcpDt As New DataTable
    Dim HostDtCopy As New DataTable
    Dim DnsHostDtCopy As New DataTable
    ''' <summary>
    ''' True only when Aggregate filled all three host tables. While it is False, GetHostName and
    ''' GetMacAddress return an empty string without searching.
    ''' </summary>
    Dim GetHostFlg As Boolean
    ''' <summary>
    ''' Index ib of CBIAr, CBKAr and TBJAr forms one condition row (column, operator, value), which
    ''' Button3_Click turns into one clause. Each array holds four controls, matching the 0 To 3
    ''' loops.
    ''' </summary>
    Dim CBIAr() As ComboBox            'ComboBoxI
    Dim CBKAr() As ComboBox            'ComboBoxK
    Dim TBJAr() As TextBox             'TextBoxJ
    ''' <summary>
    ''' Extra filter text, taken from TextBox9 when CheckBox1 is checked and empty otherwise. Count
    ''' appends it after WHERE, and Aggregate appends it after AND in parentheses; both insert it as
    ''' written.
    ''' </summary>
    Dim SqlSubString As String = ""

    ''' <summary>
    ''' Applies defaults first, so they stand when the settings file is missing, belongs to another
    ''' program or holds bad numbers. The settings file is plain text read line by line: product
    ''' name, MdbPath, ParentProductName, window width in minutes, font size. It is used only when
    ''' its first line equals ProductName.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '設定ファイルのフォルダをSettingIniPathNameに代入
        SettingIniPathName = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\" + Me.ProductName
        '設定ファイル名
        Dim IniFileName As String = SettingIniPathName + "\" + Me.ProductName + ".ini"

        'デフォルトデータベースファイル最上位フォルダ
        MdbPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & "SyslogReceive2"
        ParentProductName = "SyslogReceive2"
        TextBox4.Text = "5"
        FontSize = 10
        '設定ファイルの有無
        If System.IO.File.Exists(IniFileName) Then
            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(IniFileName)
            Dim wstr As String
            Dim ws As String

            '1行目：ProductName
            wstr = sr.ReadLine
            If wstr = Me.ProductName Then
                '2行目：MdbPath
                MdbPath = sr.ReadLine()
                '3行目：ParentProductName
                ParentProductName = sr.ReadLine
                '4行目：検索幅
                ws = sr.ReadLine()
                ' A width that fails to parse is logged through ErrorSave and the default stays; a
                ' value of zero or less is ignored silently. Aggregate and GraphDrow2 read the
                ' width from TextBox4, so the value is copied there.
                Try
                    If CInt(ws) > 0 Then
                        SearchInterval = CInt(ws)
                        TextBox4.Text = SearchInterval.ToString
                    End If
                Catch ex As Exception
                    ErrorSave("LoadIniFile:検索幅(分)[" + ws + "]")
                End Try

                '5行目：文字サイズ
                Try
                    ' This read sits inside the Try, so a file with no fifth line gives Nothing,
                    ' Single.Parse throws, and the error is logged while the size stays 10.
                    ws = sr.ReadLine()
                    If Single.Parse(ws) > 0 Then
                        FontSize = Single.Parse(ws)
                    End If
                Catch ex As Exception
                    ErrorSave("LoadIniFile:文字サイズ[" + ws + "]")
                End Try

                'その他
                sr.Close()
            Else
                '別のソフトの設定ファイル
                sr.Close()
                ' The file is closed and ignored, and every default set above stays.
                MsgBox("別のソフトの設定ファイルみたいです")
            End If
        End If

        ' Setting the picker to yesterday, time of day included, raises
        ' DateTimePicker1_ValueChanged. That handler then tries to open yesterday's files under
        ' MdbPath.
        current_day = Now.AddDays(-1)
        DateTimePicker1.Value = current_day

        'Grapf初期データ作成
        CBIAr = New ComboBox() {ComboBox2, ComboBox4, ComboBox6, ComboBox8}
        CBKAr = New ComboBox() {ComboBox1, ComboBox3, ComboBox5, ComboBox7}
        TBJAr = New TextBox() {TextBox5, TextBox6, TextBox7, TextBox8}

        'Combo初期設定
        Dim IAr() As String
        Dim KAr() As String
        IAr = New String() {"label", "lan", "tcp_udp", "in_out", "in_ip", "in_port", "out_ip", "out_port"}
        ' Button3_Click matches these operator texts literally. The last three become LIKE
        ' patterns (contains, starts with, ends with), and the rest are copied into the SQL as
        ' operators, so renaming an entry changes the query.
        KAr = New String() {"=", ">", "<", ">=", "<=", "<>", "含む", "前方一致", "後方一致"}
        For ib As Integer = 0 To 3
            CBIAr(ib).Items.Clear()
            For il As Integer = 0 To IAr.Length - 1
                CBIAr(ib).Items.Add(IAr(il))
            Next
        Next
        For kb As Integer = 0 To 3
            CBKAr(kb).Items.Clear()
            For kl As Integer = 0 To KAr.Length - 1
                CBKAr(kb).Items.Add(KAr(kl))
            Next
        Next

        ' The saved font size is applied to both result lists and the detail box, and only at
        ' startup.
        Dim fs1 As Font
        fs1 = New Font(ListBox1.Font.Name, FontSize)
        ListBox1.Font = fs1
        ListBox2.Font = fs1
        TextBox1.Font = fs1
        '条件欄折畳み(右)
        TableLayoutPanel2.ColumnStyles(1).Width = 0
        '詳細欄折畳み(下)
        SplitContainer3.SplitterDistance = SplitContainer3.Height
        'DataGridView(右)
        DataGridView1.Visible = False

    End Sub

    ''' <summary>
    ''' Opens a log file chosen by the user and derives the host file beside it by inserting
    ''' "Hostname" after ParentProductName in the file name. For example,
    ''' \&lt;Parent&gt;_yyyyMMdd.mdb becomes \&lt;Parent&gt;Hostname_yyyyMMdd.mdb. MdbFileCheck sets
    ''' current_day to that file's date, so setting the picker to it makes
    ''' DateTimePicker1_ValueChanged see an equal date and return, and the files are not checked
    ''' twice.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        OpenFileDialog1.Filter = "*.mdb|*.mdb"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            MdbLogPathName = OpenFileDialog1.FileName.Replace(IO.Path.DirectorySeparatorChar, "\")
            Dim filedir As String
            Dim filename As String
            filedir = MdbLogPathName.Substring(0, MdbLogPathName.LastIndexOf("\"))
            ' filename keeps its leading backslash, so filedir & filename rebuilds a full path.
            filename = MdbLogPathName.Substring(MdbLogPathName.LastIndexOf("\"))

            ' If the name does not contain ParentProductName, the Replace does nothing and the
            ' host path equals the log path. MdbFileCheck then rejects it as a host file, because
            ' that file holds only LogDataTable.
            MdbHostPathName = filedir & filename.Replace(ParentProductName, ParentProductName & "Hostname")

            'ファイルチェックとファイル名設定
            If MdbFileCheck() Then
                '読み込んだファイルの日付を反映
                DateTimePicker1.Value = current_day
                'Grapf初期データ作成
                Count()
                'Graph描画
                GraphDrow()
            Else
                '初期状態
                GrpDt = New DataTable
                'Graph描画
                GraphDrow()
                '日付表示
                Label2.Text = "データファイルが読み込まれていません"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Validates MdbLogPathName and MdbHostPathName and sets current_day. It returns False, after a
    ''' message box, only for problems on the log side. A host file that cannot be read or has the
    ''' wrong tables just clears MdbHostPathName, which turns off host lookups in Aggregate later;
    ''' the result is still True.
    ''' </summary>
    Private Function MdbFileCheck() As Boolean
        'ファイルチェックとファイル名設定
        Dim filename As String
        Dim match As Text.RegularExpressions.Match
        Dim regex As New Text.RegularExpressions.Regex("[0-9]{8}", System.Text.RegularExpressions.RegexOptions.IgnoreCase)

        'ファイルの確認
        If MdbGetTableNames(MdbLogPathName) = False Then
            MsgBox("Logファイルを読み込めません")
            MdbLogPathName = ""
            Return False
        Else
            ' TableNames is read right after MdbGetTableNames returns. A log file must hold
            ' exactly one table, and it must be named LogDataTable.
            If TableNames.Length = 1 Then
                If TableNames(0) = "LogDataTable" Then
                    TextBox2.Text = MdbLogPathName
                Else
                    MsgBox("Logファイルではありません")
                    MdbLogPathName = ""
                    Return False
                End If
            Else
                MsgBox("Logファイルではありません")
                MdbLogPathName = ""
                Return False
            End If
        End If

        'ファイル名から日付を取得
        filename = MdbLogPathName.Substring(MdbLogPathName.LastIndexOf("\"))
        ' The first run of eight digits in the name is read as yyyyMMdd. A run that is not a real
        ' date makes CDate throw and the check fails, and so does a name with no such run.
        match = regex.Match(filename)
        If match.Success Then
            Try
                Dim wstr As String
                wstr = match.Value
                current_day = CDate(wstr.Substring(0, 4) + "/" _
                                  + wstr.Substring(4, 2) + "/" _
                                  + wstr.Substring(6, 2))
                Label2.Text = "日付：" + CStr(current_day.Date)
            Catch ex As Exception
                MsgBox("日付が判定できません")
                Return False
            End Try
        Else
            MsgBox("日付が判定できません")
            Return False
        End If

        'フルパス表示
        TextBox1.Text = MdbLogPathName + vbCrLf + filename + vbCrLf + MdbHostPathName + vbCrLf + CStr(current_day.Date)

        'Hostファイルの確認
        If MdbGetTableNames(MdbHostPathName) = False Then
            MsgBox("Hostファイルを読み込めません")
            MdbHostPathName = ""
        Else
            ' A host file must hold exactly three tables, HostDt, IpMacDhcpDt and DnsHostDt, in
            ' any order. An extra or missing table disables host names for this day.
            If TableNames.Length = 3 Then
                If Array.IndexOf(TableNames, "HostDt") >= 0 And Array.IndexOf(TableNames, "IpMacDhcpDt") >= 0 And Array.IndexOf(TableNames, "DnsHostDt") >= 0 Then
                Else
                    MsgBox("Hostファイルではありません")
                    MdbHostPathName = ""
                End If
            Else
                MsgBox("Hostファイルではありません")
                MdbHostPathName = ""
            End If
        End If
        ' Reaching this point means the log file and its date are valid, whatever happened with
        ' the host file.
        Return True

    End Function

    ''' <summary>
    ''' Fills GrpDt with the row count per five-minute bucket for the whole log file. date_time
    ''' holds DDHHMMSS, so dividing by 500 and multiplying by 5 floors to five minutes and drops the
    ''' seconds. For example, 15143723 \ 500 = 30287, and 30287 * 5 = 151435, which is day 15,
    ''' 14:35.
    ''' </summary>
    Private Sub Count()

        If CheckBox1.Checked Then
            SqlSubString = TextBox9.Text
        Else
            SqlSubString = ""
        End If

        'Grapf初期データ作成
        Dim sql As String
        sql = "SELECT COUNT(*) AS kensuu, (date_time \ 500)*5 " & _
                   " FROM LogDataTable  "
        If SqlSubString <> "" Then
            sql = sql & " WHERE " + SqlSubString
        End If
        sql = sql & " GROUP BY (date_time \ 500)*5"
        ' The columns are cleared too, so each fill builds the schema from the query. The bucket
        ' column has no alias, which is why GraphDrow reads it by index 1.
        GrpDt.Rows.Clear()
        GrpDt.Columns.Clear()
        'ファイルの読込
        Me.Cursor = Cursors.WaitCursor
        MdbDataAdapterFill(MdbLogPathName, sql, GrpDt)
        'Cursorを元に戻す
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Draws the 24-hour bar chart of GrpDt into a new bitmap for PictureBox1. The top four fifths
    ''' is the plot area, with one vertical line per hour (25 lines, labelled on even hours); the
    ''' bottom fifth holds the labels. Only buckets whose day equals current_day.Day are drawn, one
    ''' bar per bucket.
    ''' </summary>
    Private Sub GraphDrow()

        Dim w As Integer
        Dim bucket As Integer
        Dim s As Integer
        Dim e As Integer
        Dim kensuu As Integer

        Dim fs As Font
        fs = New Font("MS UI Gothic", 15)
        Dim h As Integer
        Dim maxcount As Integer
        Dim g As Graphics
        Dim bmp As Bitmap

        w = PictureBox1.Width()
        h = PictureBox1.Height()
        bmp = New Bitmap(w, h)
        g = Graphics.FromImage(bmp)
        g.FillRectangle(Brushes.White, g.VisibleClipBounds)

        Dim wid As Single
        Dim hei As Single
        Dim pp As Single
        Dim p As Single
        Dim hx As Single
        Dim bartop As Single

        '目盛
        wid = w
        hei = h
        ' pp is the width of one hour. With w = 480, pp = 20 and hour 12 sits at x = 240.
        pp = w / 24
        p = 0
        hx = hei / 5 * 4

        'グラフ表示範囲
        For i As Integer = 0 To 24
            p = pp * i
            g.DrawLine(Pens.Black, p, 0, p, hx)
            If i Mod 2 = 0 Then
                g.DrawString(i.ToString, fs, Brushes.Black, p - 5, hx)
            End If
        Next

        g.DrawLine(Pens.Black, 0, hx, wid, hx)

        'グラフの内容
        maxcount = 0
        ' s and e bound the DDHHMM bucket values of the loaded day; for example, day 15 gives
        ' 150000 to 159999. Rows of any other day in the file are skipped.
        s = current_day.Day * 10000
        e = current_day.Day * 10000 + 9999

        For i As Integer = 0 To GrpDt.Rows.Count - 1
            ' maxcount becomes the largest bucket of the day and sets the vertical scale. With no
            ' rows for the day it stays 0 and the next loop draws nothing.
            If maxcount < GrpDt.Rows(i)("kensuu") Then
                If GrpDt.Rows(i)(1) >= s And GrpDt.Rows(i)(1) < e Then
                    maxcount = CInt(GrpDt.Rows(i)("kensuu"))
                End If
            End If
        Next

        Dim pn As New Pen(Color.Blue, 3)

        For i As Integer = 0 To GrpDt.Rows.Count - 1
            bucket = CInt(GrpDt.Rows(i)(1))
            If bucket >= s And bucket <= e Then
                '件数を座標へ
                kensuu = CInt(GrpDt.Rows(i)("kensuu"))
                ' Bars hang from bartop down to the axis at hx, scaled so the largest bucket
                ' reaches the top. With hx = 320, maxcount 200 and kensuu 50, bartop = 1.6 * 150 =
                ' 240, which gives an 80-pixel bar.
                bartop = (hx / maxcount) * (maxcount - kensuu)

                '時間を座標へ
                p = wid / 288 * (((bucket Mod s) \ 100) * 12 + ((bucket Mod s) Mod 100) / 5)   'その日から経過した"時分"を5分単位に直し、更にそれを座標に変換
                ' The x position counts five-minute slots, 288 per day. Bucket 151435 with s =
                ' 150000 leaves 1435, so 14 * 12 + 35 / 5 = 175 slots, which is 175/288 of the
                ' width.
                g.DrawLine(pn, p, bartop, p, hx)
            End If
        Next

        ' The largest bucket count is printed top left as the only label of the vertical scale.
        g.DrawString(maxcount.ToString, fs, Brushes.Black, 0, 0)

        g.Dispose()
        fs.Dispose()
        pn.Dispose()
        ' The previous image is disposed only after the new one is assigned, so PictureBox1 never
        ' shows a disposed bitmap.
        Dim old As Image = PictureBox1.Image
        PictureBox1.Image = bmp
        If old IsNot Nothing Then old.Dispose()
        'ReCTangle影対策
        PictureBox1.Invalidate()


    End Sub

    ''' <summary>
    ''' Turns the click's x position into minutes since midnight across the full width. Width 720
    ''' and x 300 give 600, written as "10:0" without zero padding; GraphDrow2 and Aggregate split
    ''' that text at the colon.
    ''' </summary>
    Private Sub PictureBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseClick
        Dim wp As Integer
        wp = CInt((1440 * e.Location.X) / PictureBox1.Width)
        TextBox3.Text = (wp \ 60).ToString + ":" + (wp Mod 60).ToString
        Aggregate()
    End Sub

    ''' <summary>
    ''' Same conversion as the PictureBox1 click, so clicking on the band picture also moves the
    ''' start time and re-aggregates.
    ''' </summary>
    Private Sub PictureBox2_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox2.MouseClick
        Dim wp As Integer
        wp = CInt((1440 * e.Location.X) / PictureBox1.Width)
        TextBox3.Text = (wp \ 60).ToString + ":" + (wp Mod 60).ToString
        Aggregate()
    End Sub

    ''' <summary>
    ''' Draws the selected window as a red band on PictureBox2 on the same 1440-minute scale, using
    ''' start h:m from TextBox3 and width w minutes from TextBox4. For example, width 720, "10:0"
    ''' and 5 give x = 300 and a band 2.5 pixels wide. Unreadable text leaves the old image in place
    ''' without any message.
    ''' </summary>
    Private Sub GraphDrow2()
        Dim h As Integer
        Dim m As Integer
        Dim w As Integer
        Try
            h = CInt(TextBox3.Text.Substring(0, TextBox3.Text.IndexOf(":")))
            m = CInt(TextBox3.Text.Substring(TextBox3.Text.IndexOf(":") + 1))
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            w = CInt(TextBox4.Text)
        Catch ex As Exception
            Exit Sub
        End Try

        Dim wid As Integer
        Dim hei As Integer
        Dim pp As Single
        Dim start As Single

        Dim bmp As Bitmap
        Dim g As Graphics

        wid = PictureBox2.Width()
        hei = PictureBox2.Height()

        bmp = New Bitmap(wid, hei)
        g = Graphics.FromImage(bmp)

        g.FillRectangle(Brushes.White, g.VisibleClipBounds)

        start = wid / 1440 * (h * 60 + m)
        pp = wid / 1440 * w
        g.FillRectangle(Brushes.Red, start, 0, pp, hei)


        g.Dispose()
        Dim old As Image = PictureBox2.Image
        PictureBox2.Image = bmp
        If old IsNot Nothing Then old.Dispose()
        'ReCTangle影対策
        PictureBox2.Invalidate()

    End Sub

    ''' <summary>
    ''' The bitmaps are built from the current control size, so a resize redraws both pictures.
    ''' </summary>
    Private Sub PictureBox1_SizeChanged(sender As Object, e As EventArgs) Handles PictureBox1.SizeChanged
        GraphDrow()
        GraphDrow2()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Aggregate()
    End Sub

    ''' <summary>
    ''' Loads the log rows of the selected window into ShortDt, along with the matching host rows.
    ''' It then fills ListBox1 grouped by in_ip, tcp_udp and in_out, and ListBox2 grouped by out_ip,
    ''' tcp_udp and in_out, each sorted by count descending.
    ''' </summary>
    Private Sub Aggregate()

        Dim sedate As DateTime
        Dim endate As DateTime
        Dim h As Integer
        Dim m As Integer
        Dim w As Integer
        Dim sql As String
        Dim se As Integer
        Dim ee As Integer
        Try
            h = CInt(TextBox3.Text.Substring(0, TextBox3.Text.IndexOf(":")))
            m = CInt(TextBox3.Text.Substring(TextBox3.Text.IndexOf(":") + 1))
        Catch ex As Exception
            MsgBox("開始時刻が不正です")
            Exit Sub
        End Try
        Try
            w = CInt(TextBox4.Text)
        Catch ex As Exception
            MsgBox("集計時間(分)が不正です")
            Exit Sub
        End Try

        'Reaggregate
        Cursor.Current = Cursors.WaitCursor

        'Graph再描画
        GraphDrow2()

        Dim bret1 As Boolean
        Dim bret2 As Boolean
        Dim bret3 As Boolean

        sedate = CDate(current_day.Date & " " & h.ToString & ":" & m.ToString)
        ' se and ee use the DDHHMMSS layout of date_time with the seconds set to 00. Day 15, 10:00
        ' and w = 5 give se = 15100000 and ee = 15100500, and the log query keeps rows with se <=
        ' date_time < ee.
        se = sedate.Day * 1000000 + sedate.Hour * 10000 + sedate.Minute * 100

        endate = sedate.AddMinutes(w)
        ' A window that runs past midnight is cut at the end of the day. On day 15, 23:58 plus 5
        ' minutes gives ee = 15235959 rather than a value on the next day.
        If endate.Day <> sedate.Day Then
            ee = sedate.Day * 1000000 + 235959
        Else
            ee = endate.Day * 1000000 + endate.Hour * 10000 + endate.Minute * 100
        End If

        'Host
        If MdbHostPathName <> "" Then
            ' A host row is kept when its lifetime overlaps the window: deleted at or after the
            ' start and created at or before the end. Each table is cleared down to its columns
            ' before its fill, so the schema follows the query.
            sql = "SELECT * FROM HostDt WHERE delete_time >= " _
                  & " " + se.ToString _
                  & " and  cleate_time <= " + ee.ToString
            HostDtCopy.Rows.Clear()
            HostDtCopy.Columns.Clear()
            bret1 = MdbDataAdapterFill(MdbHostPathName, sql, HostDtCopy)

            sql = "SELECT * FROM DnsHostDt WHERE delete_time >= " _
                  & " " + se.ToString _
                  & " and  cleate_time <= " + ee.ToString
            DnsHostDtCopy.Rows.Clear()
            DnsHostDtCopy.Columns.Clear()
            bret2 = MdbDataAdapterFill(MdbHostPathName, sql, DnsHostDtCopy)

            sql = "SELECT * FROM IpMacDhcpDt WHERE delete_time >= " _
                  & " " + se.ToString _
                  & " and  cleate_time <= " + ee.ToString
            IpMacDhcpDt.Rows.Clear()
            IpMacDhcpDt.Columns.Clear()
            bret3 = MdbDataAdapterFill(MdbHostPathName, sql, IpMacDhcpDt)

            ' Lookups need all three tables. One failed fill disables host names and MAC addresses
            ' for the whole result.
            If bret1 And bret2 And bret3 Then
                GetHostFlg = True
                Label6.Text = ""
            Else
                GetHostFlg = False
                Label6.Text = "ホスト名検索不能"
            End If
        Else
            Label6.Text = "ホスト名検索不能"
            GetHostFlg = False
        End If

        ' The filter is read again here, so checking or unchecking CheckBox1 affects the next
        ' aggregation as well as the chart.
        If CheckBox1.Checked Then
            SqlSubString = TextBox9.Text
        Else
            SqlSubString = ""
        End If

        'log
        sql = "SELECT * FROM LogDataTable WHERE date_time >= " _
              & " " + se.ToString _
              & " and  date_time < " + ee.ToString

        If SqlSubString <> "" Then
            sql = sql & " AND (" + SqlSubString + ") "
        End If


        '結果出力
        ShortDt.Rows.Clear()
        ShortDt.Columns.Clear()
        If MdbDataAdapterFill(MdbLogPathName, sql, ShortDt) Then
            ' The grid is bound only while the side pane is open; Button4_Click makes it visible.
            If DataGridView1.Visible Then
                DataGridView1.DataSource = ShortDt
            End If

            '【listbox1】のデータ作成からデータ表示
            '入力
            'in_ip, tcp_udp, in_out のグルーピング
            Dim vstr As String
            Dim dtA As DataTable
            Dim colA1 As DataColumn
            Dim colA2 As DataColumn
            Dim colA3 As DataColumn
            Dim rowA As DataRow
            Dim i As Integer
            Dim keyA(2) As Object
            Dim hostname As String
            Dim macadr As String
            Dim ipa As String


            dtA = New DataTable
            ' dtA works as an in-memory GROUP BY. Its primary key is the three grouping columns,
            ' and Rows.Find looks up each row's group, which is either added with count 1 or has
            ' its count incremented.
            colA1 = dtA.Columns.Add("in_ip", System.Type.GetType("System.Int32"))
            colA2 = dtA.Columns.Add("tcp_udp", System.Type.GetType("System.Char"))
            colA3 = dtA.Columns.Add("in_out", System.Type.GetType("System.Char"))

            dtA.Columns.Add("count", System.Type.GetType("System.Int32"))

            dtA.PrimaryKey = New DataColumn() {colA1, colA2, colA3}
            For i = 0 To ShortDt.Rows.Count - 1
                keyA(0) = ShortDt.Rows(i)("in_ip")
                keyA(1) = ShortDt.Rows(i)("tcp_udp")
                keyA(2) = ShortDt.Rows(i)("in_out")

                rowA = dtA.Rows.Find(keyA)
                If rowA Is Nothing Then
                    dtA.Rows.Add(New Object() {ShortDt.Rows(i)("in_ip"), _
                                               ShortDt.Rows(i)("tcp_udp"), _
                                               ShortDt.Rows(i)("in_out"), _
                                               1})
                Else
                    rowA("count") = rowA("count") + 1
                End If
            Next

            '並び変え
            Dim dvA As DataView
            dvA = New DataView(dtA)
            dvA.Sort = "count DESC"

            '出力
            ListBox1.Items.Clear()
            ' Row 0 of each list is a header line, which is why the click handlers ignore index 0.
            ' Each entry is comma-separated text that MoreInfoAggregateIn splits again, so the
            ' field order here must stay in step with that function.
            ListBox1.Items.Add("Count, IP, tcp/udp, in/out, (host name)")
            For i = 0 To dvA.Count - 1
                ipa = InttoIP(dvA(i)("in_ip"))
                hostname = GetHostName(dvA(i)("in_ip"))
                macadr = GetMacAddress(dvA(i)("in_ip"))
                vstr = dvA(i)("count").ToString + ", " _
                     + ipa + ", " _
                     + dvA(i)("tcp_udp").ToString + ", " _
                     + dvA(i)("in_out").ToString + ", " _
                     + "(" + hostname + ")" _
                     + "(" + macadr + ")"
                ListBox1.Items.Add(vstr)
            Next

            '【listbox2】のデータ作成からデータ表示
            '入力
            'out_ip, tcp-udp,  in-out, out_portのグルーピング
            Dim dtB As DataTable
            Dim colB1 As DataColumn
            Dim colB2 As DataColumn
            Dim colB3 As DataColumn
            Dim rowB As DataRow
            Dim keyB(2) As Object
            Dim port As Integer

            dtB = New DataTable
            colB1 = dtB.Columns.Add("out_ip", System.Type.GetType("System.Int32"))
            colB2 = dtB.Columns.Add("tcp_udp", System.Type.GetType("System.Char"))
            colB3 = dtB.Columns.Add("in_out", System.Type.GetType("System.Char"))
            dtB.Columns.Add("out_port", System.Type.GetType("System.Int32"))
            dtB.Columns.Add("count", System.Type.GetType("System.Int32"))

            ' The key leaves out out_port, so out_port keeps the value from the first row of each
            ' group. The list therefore shows one port per destination address, protocol and
            ' direction.
            dtB.PrimaryKey = New DataColumn() {colB1, colB2, colB3}
            For i = 0 To ShortDt.Rows.Count - 1
                keyB(0) = ShortDt.Rows(i)("out_ip")
                keyB(1) = ShortDt.Rows(i)("tcp_udp")
                keyB(2) = ShortDt.Rows(i)("in_out")

                rowB = dtB.Rows.Find(keyB)
                If rowB Is Nothing Then
                    dtB.Rows.Add(New Object() {ShortDt.Rows(i)("out_ip"), _
                                               ShortDt.Rows(i)("tcp_udp"), _
                                               ShortDt.Rows(i)("in_out"), _
                                               ShortDt.Rows(i)("out_port"), _
                                               1})
                Else
                    rowB("count") = rowB("count") + 1
                End If
            Next

            '並び変え
            dvA = New DataView(dtB)
            dvA.Sort = "count DESC"

            '出力
            ListBox2.Items.Clear()
            ListBox2.Items.Add("Count, IP, port, tcp/udp, in/out, (host name)")
            For i = 0 To dvA.Count - 1
                ipa = InttoIP(dvA(i)("out_ip"))
                ' Ports are stored as the port number minus 32768, so adding 32768 restores it.
                ' Button3_Click subtracts the same offset when it builds a port filter.
                port = (dvA(i)("out_port") + 32768)
                hostname = GetHostName(dvA(i)("out_ip"))
                vstr = dvA(i)("count").ToString + ", " _
                     + ipa + ", " _
                     + port.ToString + ", " _
                     + dvA(i)("tcp_udp").ToString + ", " _
                     + dvA(i)("in_out").ToString + ", " _
                     + "(" + hostname + ")"
                ListBox2.Items.Add(vstr)
            Next

        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds both file names for the picked date under MdbPath: ParentProductName plus _yyyyMMdd
    ''' for the log, and ParentProductName plus "Hostname" plus _yyyyMMdd for the host file. It
    ''' loads that day if MdbFileCheck accepts it.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged

        Dim sd As DateTime
        sd = CDate(DateTimePicker1.Text)

        ' Equal dates mean that day is already loaded, for example when Button1_Click has just set
        ' the picker to it.
        If current_day = sd Then
            Exit Sub
        End If


        MdbLogPathName = MdbPath & "\" & ParentProductName & sd.ToString("_yyyyMMdd") & ".mdb"
        MdbHostPathName = MdbPath & "\" & ParentProductName & "Hostname" & sd.ToString("_yyyyMMdd") & ".mdb"

        'ファイルチェックとファイル名設定
        If MdbFileCheck() Then
            'テキスト欄にファイル名設定
            TextBox2.Text = MdbLogPathName
            'Grapf初期データ作成
            Count()
            'Graph描画
            GraphDrow()
        Else
            '初期状態
            GrpDt = New DataTable
            ' No day is loaded now. As in Form1_Load, a time of day makes current_day match no
            ' picked date, so the day loaded before loads again when it is picked.
            current_day = Now
            'Graph描画
            GraphDrow()
            '日付表示
            Label2.Text = "データファイルが読み込まれていません"
        End If

    End Sub

    ''' <summary>
    ''' Takes the first host_name for ip from HostDtCopy (hname1) and from DnsHostDtCopy (hname2). A
    ''' lookup error is logged and leaves that name empty. When GetHostFlg is False, an empty string
    ''' is returned at once.
    ''' </summary>
    Private Function GetHostName(ip As Integer) As String
        Dim dw As DataRow()
        Dim wstr As String
        Dim hname1 As String
        Dim hname2 As String
        If GetHostFlg = False Then
            Return ""
        End If

        hname1 = ""
        Try
            dw = HostDtCopy.Select("ipval = " + ip.ToString)
            If dw.Length > 0 Then
                hname1 = dw(0).Item("host_name").ToString
            End If
        Catch ex As Exception
            ErrorSave("GetHostName1(" + ip.ToString + "): " + ex.ToString)
        End Try

        hname2 = ""
        Try
            dw = DnsHostDtCopy.Select("ipval = " + ip.ToString)
            If dw.Length > 0 Then
                hname2 = dw(0).Item("host_name").ToString
            End If
        Catch ex As Exception
            ErrorSave("GetHostName2(" + ip.ToString + "): " + ex.ToString)
        End Try

        ' If the two names agree, that name is returned. For an ip inside one of the three fixed
        ' integer ranges, only hname1 is returned. Otherwise both are joined as hname2*hname1, so
        ' "" and "pc1" give "*pc1".
        If hname1 = hname2 Then
            wstr = hname1
        ElseIf ip >= -1062731776 And ip <= -1062666241 _
            Or ip >= -1408237568 And ip <= -1407188993 _
            Or ip >= 167772160 And ip <= 184549375 Then
            wstr = hname1
        Else
            wstr = hname2 + "*" + hname1
        End If

        Return wstr
    End Function

    ''' <summary>
    ''' Takes the MAC address from HostDtCopy first and falls back to IpMacDhcpDt when that lookup
    ''' gives nothing or an all-zero address. Lookup errors are logged, and the value found so far
    ''' is returned.
    ''' </summary>
    Private Function GetMacAddress(ip As Integer) As String
        Dim dw As DataRow()
        Dim wstr As String
        If GetHostFlg = False Then
            Return ""
        End If

        wstr = ""
        Try
            dw = HostDtCopy.Select("ipval = " + ip.ToString)
            If dw.Length > 0 Then
                wstr = dw(0).Item("mac_address").ToString
            End If
        Catch ex As Exception
            ErrorSave("GetMacAddress(" + ip.ToString + "): " + ex.ToString)
        End Try

        Try
            If wstr = "" Or wstr = "00-00-00-00-00-00" Then
                dw = IpMacDhcpDt.Select("ipval = " + ip.ToString)
                If dw.Length > 0 Then
                    wstr = dw(0).Item("mac_address")
                End If
            End If
        Catch ex As Exception
            ErrorSave("GetMacAddress2(" + ip.ToString + "): " + ex.ToString)
        End Try

        Return wstr
    End Function

    '【listbox1】のselect
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click
        ' Index 0 is the header line. The detail text uses "_" as its line separator, which is
        ' replaced with line breaks for TextBox1.
        If ListBox1.SelectedIndex >= 1 Then
            TextBox1.Text = ListBox1.SelectedItem() + vbCrLf
            TextBox1.Text = TextBox1.Text + MoreInfoAggregateIn(ListBox1.SelectedItem.ToString).Replace("_", vbCrLf)
        End If
    End Sub

    '【listbox1】の詳細データの取得
    Private Function MoreInfoAggregateIn(ByVal sstr As String) As String
        Dim Moistr As String
        Dim fields() As String
        Dim Gsw As Stopwatch
        Dim sswstr As String
        Dim drA() As DataRow
        Dim dtA As DataTable
        Dim dvA As DataView
        Dim colA1 As DataColumn
        Dim colA2 As DataColumn
        Dim colA3 As DataColumn
        Dim colA4 As DataColumn
        Dim keyA(3) As Object
        Dim rowA As DataRow
        Dim i As Integer
        Dim wstr As String
        Dim wstr2 As String
        Dim ipa As String
        Dim port As Integer

        ' The selected line is split on commas: fields(1) is the address text, fields(2) is
        ' tcp_udp and fields(3) is in_out, so at least four fields are needed. IPtoInt turns the
        ' address back into the stored integer for the Select.
        fields = sstr.Split(",")
        Moistr = ""
        If fields.Length > 3 Then
            Gsw = New Stopwatch
            Gsw.Start()
            sswstr = ""
            Try
                'in_ip, tcp-udp,  in-out でグルーピングされたデータの元データ
                'ここでは列Aとしている
                drA = ShortDt.Select("in_ip = " + IPtoInt(fields(1)).ToString + " AND tcp_udp = '" + fields(2).Trim + "' AND in_out = '" + fields(3).Trim + "'")

                ' The matching rows are grouped again by label, lan, out_ip and out_port, using
                ' the same key-and-Find counting as Aggregate, and listed by count descending.
                dtA = New DataTable
                colA1 = dtA.Columns.Add("label", System.Type.GetType("System.Char"))
                colA2 = dtA.Columns.Add("lan", System.Type.GetType("System.Char"))
                colA3 = dtA.Columns.Add("out_ip", System.Type.GetType("System.Int32"))
                colA4 = dtA.Columns.Add("out_port", System.Type.GetType("System.Int32"))
                dtA.Columns.Add("count", System.Type.GetType("System.Int32"))

                dtA.PrimaryKey = New DataColumn() {colA1, colA2, colA3, colA4}
                ' The elapsed-time checkpoints 1 to 4 are always collected, but they are appended
                ' to the result only when DebugFlg is True.
                sswstr = sswstr & "1:" & Gsw.ElapsedMilliseconds.ToString + ", "
                For i = 0 To drA.Length - 1
                    keyA(0) = drA(i)("label")
                    keyA(1) = drA(i)("lan")
                    keyA(2) = drA(i)("out_ip")
                    keyA(3) = drA(i)("out_port")

                    rowA = dtA.Rows.Find(keyA)
                    If rowA Is Nothing Then
                        dtA.Rows.Add(New Object() {drA(i)("label"), _
                                                   drA(i)("lan"), _
                                                   drA(i)("out_ip"), _
                                                   drA(i)("out_port"), _
                                                   1})
                    Else
                        rowA("count") = rowA("count") + 1
                    End If
                Next

                sswstr = sswstr & "2:" & Gsw.ElapsedMilliseconds.ToString + ", "
                dvA = New DataView(dtA)
                dvA.Sort = "count DESC"
                sswstr = sswstr & "3:" & Gsw.ElapsedMilliseconds.ToString + ", "
                Moistr = Moistr & "Count, IP, port, label, lan, (host name)" & "_"
                For i = 0 To dvA.Count - 1
                    ipa = InttoIP(dvA(i)("out_ip"))
                    port = (dvA(i)("out_port") + 32768)
                    wstr = GetHostName(dvA(i)("out_ip"))
                    wstr2 = dvA(i)("count").ToString + ", " _
                         + ipa + ", " _
                         + port.ToString + ", " _
                         + dvA(i)("label").ToString + ", " _
                         + dvA(i)("lan").ToString + ", " _
                         + "(" + wstr + ")"
                    Moistr = Moistr & wstr2 & "_"
                Next
            Catch ex2 As Exception
                ' On an error the exception is logged, and the lines built so far are still
                ' returned.
                ErrorSave("MoreInfoAggregateIn: (" + sstr + ") " + ex2.ToString)
            End Try
            Gsw.Stop()
            If DebugFlg = True Then
                sswstr = sswstr & "4:" & Gsw.ElapsedMilliseconds.ToString + ", "
                Moistr = Moistr & sswstr & "_"
            End If
        End If

        Return Moistr
    End Function

    '【listbox2】のselect
    Private Sub ListBox2_Click(sender As Object, e As EventArgs) Handles ListBox2.Click
        ' Same as the ListBox1 handler, for the destination list.
        If ListBox2.SelectedIndex >= 1 Then
            TextBox1.Text = ListBox2.SelectedItem() + vbCrLf
            TextBox1.Text = TextBox1.Text + MoreInfoAggregateOut(ListBox2.SelectedItem.ToString).Replace("_", vbCrLf)
        End If
    End Sub

    '【listbox2】の詳細データの取得
    Private Function MoreInfoAggregateOut(ByVal sstr As String) As String
        Dim Moistr As String
        Dim fields() As String
        Dim Gsw As Stopwatch
        Dim sswstr As String
        Dim drA() As DataRow
        Dim dtA As DataTable
        Dim dvA As DataView
        Dim colA1 As DataColumn
        Dim colA2 As DataColumn
        Dim colA3 As DataColumn
        Dim keyA(2) As Object
        Dim rowA As DataRow
        Dim i As Integer
        Dim wstr As String
        Dim wstr2 As String
        Dim ipa As String

        fields = sstr.Split(",")
        Moistr = ""
        ' ListBox2 lines carry the port as their third field, so tcp_udp and in_out are fields(3)
        ' and fields(4), and five fields are needed.
        If fields.Length > 4 Then
            Gsw = New Stopwatch
            sswstr = ""
            Gsw.Start()
            Try
                'out_ip, tcp-udp,  in-out でグルーピングされたデータの元データ
                'ここでは列Aとしている
                drA = ShortDt.Select("out_ip = " + IPtoInt(fields(1)).ToString + " AND tcp_udp = '" + fields(3).Trim + "' AND in_out = '" + fields(4).Trim + "'")

                ' The sources of one destination group are grouped by label, lan and in_ip; no
                ' port column is kept here.
                dtA = New DataTable
                colA1 = dtA.Columns.Add("label", System.Type.GetType("System.Char"))
                colA2 = dtA.Columns.Add("lan", System.Type.GetType("System.Char"))
                colA3 = dtA.Columns.Add("in_ip", System.Type.GetType("System.Int32"))
                dtA.Columns.Add("count", System.Type.GetType("System.Int32"))

                dtA.PrimaryKey = New DataColumn() {colA1, colA2, colA3}
                sswstr = sswstr & "1:" & Gsw.ElapsedMilliseconds.ToString + ", "
                For i = 0 To drA.Length - 1
                    keyA(0) = drA(i)("label")
                    keyA(1) = drA(i)("lan")
                    keyA(2) = drA(i)("in_ip")

                    rowA = dtA.Rows.Find(keyA)
                    If rowA Is Nothing Then
                        dtA.Rows.Add(New Object() {drA(i)("label"), _
                                                   drA(i)("lan"), _
                                                   drA(i)("in_ip"), _
                                                   1})
                    Else
                        rowA("count") = rowA("count") + 1
                    End If
                Next
                sswstr = sswstr & "2:" & Gsw.ElapsedMilliseconds.ToString + ", "
                dvA = New DataView(dtA)
                dvA.Sort = "count DESC"
                sswstr = sswstr & "3:" & Gsw.ElapsedMilliseconds.ToString + ", "
                Moistr = Moistr & "Count, IP, label, lan, (host name)" & "_"
                For i = 0 To dvA.Count - 1
                    ipa = InttoIP(dvA(i)("in_ip"))
                    wstr = GetHostName(dvA(i)("in_ip"))
                    wstr2 = dvA(i)("count").ToString + ", " _
                         + ipa + ", " _
                         + dvA(i)("label").ToString + ", " _
                         + dvA(i)("lan").ToString + ", " _
                         + "(" + wstr + ")"
                    Moistr = Moistr & wstr2 & "_"
                Next
            Catch ex2 As Exception
                ErrorSave("MoreInfoAggregateOut: (" + sstr + ") " + ex2.ToString)
            End Try
            Gsw.Stop()
            If DebugFlg = True Then
                sswstr = sswstr & "4:" & Gsw.ElapsedMilliseconds.ToString + ", "
                Moistr = Moistr & sswstr & "_"
            End If
        End If

        Return Moistr
    End Function

    ''' <summary>
    ''' Builds the filter text in TextBox9 from the four condition rows, joined with AND. A row
    ''' counts only when its field, operator and value are all filled. Addresses become integers
    ''' through IPtoInt, which rejects a result of 0, and ports get the 32768 offset, so in_port =
    ''' 80 becomes "in_port = -32688". Other columns are quoted, with any single quotes doubled.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim sqlstr As String
        Dim wb As String
        Dim pad As String

        sqlstr = ""
        For ib As Integer = 0 To 3
            If CBIAr(ib).Text <> "" And CBKAr(ib).Text <> "" And TBJAr(ib).Text <> "" Then
                If sqlstr <> "" Then
                    sqlstr = sqlstr & " AND "
                End If
                sqlstr = sqlstr & CBIAr(ib).Text + " "
                pad = ""
                wb = TBJAr(ib).Text
                If CBIAr(ib).Text = "in_ip" Or CBIAr(ib).Text = "out_ip" Then
                    If IPtoInt(TBJAr(ib).Text) = 0 Then
                        MsgBox("IPが不正です")
                        Exit Sub
                    End If
                    wb = IPtoInt(TBJAr(ib).Text)
                ElseIf CBIAr(ib).Text = "in_port" Or CBIAr(ib).Text = "out_port" Then
                    Try
                        wb = (CInt(TBJAr(ib).Text) - 32768)
                    Catch ex As Exception
                        MsgBox("ポート番号が不正です")
                        Exit Sub
                    End Try
                Else
                    pad = "'"
                End If
                ' 含む wraps the value in % on both sides, 前方一致 adds % after it, and 後方一致 adds %
                ' before it. Address and port values get no quotes around the pattern.
                If CBKAr(ib).Text = "含む" Then
                    sqlstr = sqlstr + "LIKE " + pad + "%" + wb.Replace("'", "''") + "%" + pad
                ElseIf CBKAr(ib).Text = "前方一致" Then
                    sqlstr = sqlstr + "LIKE " + pad + wb.Replace("'", "''") + "%" + pad
                ElseIf CBKAr(ib).Text = "後方一致" Then
                    sqlstr = sqlstr + "LIKE " + pad + "%" + wb.Replace("'", "''") + pad
                Else
                    sqlstr = sqlstr + CBKAr(ib).Text + " " + pad + wb.Replace("'", "''") + pad
                End If
            End If
        Next
        ' The chart is recounted right away, but Count applies TextBox9 only while CheckBox1 is
        ' checked.
        TextBox9.Text = sqlstr

        'Grapf初期データ作成
        Count()
        'Graph描画
        GraphDrow()

    End Sub

    'TextBox9のチェックBox
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        'Grapf初期データ作成
        Count()
        'Graph描画
        GraphDrow()

    End Sub

    ''' <summary>
    ''' Toggles the condition pane (250 wide) and the detail split together with DataGridView1. tab4
    ''' is Static, so it keeps the open or closed state between clicks.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Static tab4 As Integer = 0
        If tab4 = 0 Then
            TableLayoutPanel2.ColumnStyles(1).Width = 250
            tab4 = 250
            SplitContainer3.SplitterDistance = SplitContainer3.Height / 2
            DataGridView1.Visible = True
            Button4.Text = "<<"
        Else
            TableLayoutPanel2.ColumnStyles(1).Width = 0
            tab4 = 0
            SplitContainer3.SplitterDistance = SplitContainer3.Height
            DataGridView1.Visible = False
            Button4.Text = ">>"
            ' Closing the pane also unchecks CheckBox1. If it was checked, CheckedChanged recounts
            ' and redraws the chart without the filter.
            CheckBox1.Checked = False
        End If
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Form2.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        HelpForm.ShowDialog()
    End Sub

End Class
