''' <summary>
''' Drives Form1 through its controls against .mdb files that MakeDay writes for the test day: four
''' log rows at 12:00:12, 12:01, 12:02 and 01:00, plus the matching host file when asked. Each test
''' starts with Clean and a new Form1, whose load of the previous day at startup finds no file
''' unless one was made. Results are read from the lists, text boxes and labels, from the
''' five-minute counts of GrpDt through Buckets, and from the messages that Dialogs records in
''' order.
''' </summary>
Public Class Form1Tests
    Inherits FormTest

    Private ReadOnly LanHeader As String = "Count, IP, tcp/udp, in/out, (host name)"
    Private ReadOnly Lan1 As String = "2, 192.168.0.1, t, o, (pc1)(AA-BB-CC-DD-EE-01)"
    Private ReadOnly Lan2 As String = "1, 192.168.0.2, u, i, ()(AA-BB-CC-DD-EE-02)"
    ''' <summary>
    ''' Ports are stored as the port minus 32768, so -32688 is 80; the 01:00 row to port 443
    ''' (-32325) lies outside the noon window.
    ''' </summary>
    Private ReadOnly Wan1 As String = "2, 8.8.8.8, 80, t, o, (dns.google*)"

    Private Sub AggregateAtNoon()
        f.TextBox3.Text = "12:00"
        f.Button2.PerformClick()
    End Sub

    <Fact>
    Public Sub StartTakesTheSettingsFileAndLoadsYesterday()
        Clean()
        MakeDay(Docs & "/other", "Parent", Now.AddDays(-1), True)
        IO.Directory.CreateDirectory(Docs & "/SyslogReceiveSup")
        ' The five lines are read in order: a marker that must be SyslogReceiveSup, the MDB
        ' folder, the parent name, the span in minutes and the font size.
        IO.File.WriteAllLines(IniFile, {"SyslogReceiveSup", Docs & "\other", "Parent", "7", "12.5"})
        Start()
        Assert.Equal(Docs & "\other", MdbPath)
        Assert.Equal("Parent", ParentProductName)
        Assert.Equal("7", f.TextBox4.Text)
        Assert.Equal(12.5F, f.ListBox1.Font.Size)
        Assert.Equal("日付：" & CStr(Now.AddDays(-1).Date), f.Label2.Text)
        Assert.Empty(d.Messages)
    End Sub

    <Fact>
    Public Sub StartKeepsTheDefaultsOfAForeignSettingsFileOrOfUnreadableNumbers()
        Clean()
        IO.Directory.CreateDirectory(Docs & "/SyslogReceiveSup")
        IO.File.WriteAllLines(IniFile, {"AnotherProgram", "/elsewhere", "Another", "7", "12"})
        Start()
        ' The first line names another program, so none of the lines is taken; the default folder
        ' then holds no log for yesterday.
        Assert.Equal({Docs & "\SyslogReceive2", "SyslogReceive2", "5"}, {MdbPath, ParentProductName, f.TextBox4.Text})
        Assert.Equal(10.0F, FontSize)
        Assert.Equal({"別のソフトの設定ファイルみたいです", "Logファイルを読み込めません"}, d.Messages)
        Assert.Equal("データファイルが読み込まれていません", f.Label2.Text)

        f.Dispose()
        ' With only four lines, the unreadable span and the missing font size are each logged with
        ' the text found in brackets, empty for the absent line, and the defaults stay.
        IO.File.WriteAllLines(IniFile, {"SyslogReceiveSup", MdbFolder, "SyslogReceive2", "seven"})
        Start()
        Assert.Equal({"5", "5"}, {SearchInterval.ToString, f.TextBox4.Text})
        Assert.Equal(10.0F, FontSize)
        Dim errors As String = IO.File.ReadAllText(Docs & "/SyslogReceiveSup/Error.log")
        Assert.Contains("LoadIniFile:検索幅(分)[seven]", errors)
        Assert.Contains("LoadIniFile:文字サイズ[]", errors)
    End Sub

    <Fact>
    Public Sub PickingADateLoadsThatDayAndDrawsItsBuckets()
        StartOnDay()
        Assert.Equal("日付：" & CStr(Day), f.Label2.Text)
        Assert.Equal(Docs & "\SyslogReceive2\SyslogReceive2_20240315.mdb", f.TextBox2.Text)
        ' Rows carry DDHHMMSS times: 15120012, 15120100 and 15120200 fall in bucket 151200 and
        ' 15010000 in 150100, giving counts 3 and 1.
        Assert.Equal(New Dictionary(Of Integer, Integer) From {{150100, 1}, {151200, 3}}, Buckets(f))
        'The largest bucket, 12:00, reaches the top in the middle of the graph
        Dim graph As Bitmap = f.PictureBox1.Image
        Assert.Equal(Color.Blue.ToArgb(), graph.GetPixel(graph.Width \ 2, 1).ToArgb())
    End Sub

    <Fact>
    Public Sub AMissingOrWrongLogFileLeavesNoDataAndAMissingHostFileLeavesNoHostNames()
        StartOnDay(withHostFile:=False)
        ' The first message is for yesterday, loaded at start and absent; the second comes when
        ' the log of the 15th opens but its host file does not.
        Assert.Equal({"Logファイルを読み込めません", "Hostファイルを読み込めません"}, d.Messages)
        Assert.Equal("日付：" & CStr(Day), f.Label2.Text)
        AggregateAtNoon()
        Assert.Equal("ホスト名検索不能", f.Label6.Text)
        Assert.Equal("2, 192.168.0.1, t, o, ()()", f.ListBox1.Items(1))

        ' A file with only the host tables, named as the log of the 16th, is refused as not being
        ' a log file.
        MakeMdb(MdbFolder & "/SyslogReceive2_20240316.mdb", False, {})
        f.DateTimePicker1.Value = Day.AddDays(1)
        Assert.Equal("Logファイルではありません", d.Messages.Last)
        Assert.Equal("データファイルが読み込まれていません", f.Label2.Text)
        Assert.Empty(Buckets(f))

        f.DateTimePicker1.Value = Day.AddDays(2)
        Assert.Equal("Logファイルを読み込めません", d.Messages.Last)
        Assert.Equal("データファイルが読み込まれていません", f.Label2.Text)

        'The day loaded before no longer counts as loaded
        f.DateTimePicker1.Value = Day
        Assert.Equal(2, Buckets(f).Count)
    End Sub

    <Fact>
    Public Sub OpeningALogFileByHandLoadsItsDayAndTheHostFileBesideIt()
        Clean()
        MakeDay(Docs & "/other", "SyslogReceive2", Day, True)
        Start()
        d.Handlers("DialogForm") = Sub(dialog) ChooseFile(dialog, Docs & "/other/SyslogReceive2_20240315.mdb")
        ' After Open, the log and the host file of the same day in that folder are loaded and the
        ' picker moves to the 15th; the only message is the one from startup.
        f.Button1.PerformClick()
        Dim folder As String = (Docs & "/other/").Replace("/", "\")
        Assert.Equal(folder & "SyslogReceive2_20240315.mdb", f.TextBox2.Text)
        Assert.Contains(folder & "SyslogReceive2Hostname_20240315.mdb", f.TextBox1.Text)
        Assert.Equal("日付：" & CStr(Day), f.Label2.Text)
        Assert.Equal(Day, f.DateTimePicker1.Value.Date)
        Assert.Equal(2, Buckets(f).Count)
        Assert.Equal({"Logファイルを読み込めません"}, d.Messages)
    End Sub

    <Fact>
    Public Sub ClickingTheGraphSetsTheStartTimeMarksItAndAggregates()
        StartOnDay()
        Dim x As Integer = f.PictureBox1.Width \ 2
        ClickOn(f.PictureBox1, x)
        ' Half the width maps to a time within about two minutes of noon; the pattern accepts
        ' 11:58, 11:59 and 12:0.
        Assert.Matches("^(11:5[89]|12:0)$", f.TextBox3.Text)
        Assert.Equal({LanHeader, Lan1, Lan2}, Items(f.ListBox1))
        Dim marker As Bitmap = f.PictureBox2.Image
        ' A reddish mark appears on PictureBox2 within three pixels of the click, while its far
        ' left stays white.
        Assert.Contains(Enumerable.Range(x - 3, 6), Function(i) marker.GetPixel(i, 0).R > 200 AndAlso marker.GetPixel(i, 0).G < 100)
        Assert.Equal(Color.White.ToArgb(), marker.GetPixel(10, 0).ToArgb())
    End Sub

    <Fact>
    Public Sub AggregatingListsTheWindowsLanAndWanSidesLargestFirst()
        StartOnDay()
        AggregateAtNoon()
        Assert.Equal({LanHeader, Lan1, Lan2}, Items(f.ListBox1))
        Assert.Equal({"Count, IP, port, tcp/udp, in/out, (host name)", Wan1, "1, 1.1.1.1, 53, u, i, ()"}, Items(f.ListBox2))
        Assert.Equal("", f.Label6.Text)

        f.TextBox3.Text = "12"
        f.Button2.PerformClick()
        f.TextBox3.Text = "12:00"
        f.TextBox4.Text = "five"
        f.Button2.PerformClick()
        ' Skip(1) passes over the startup message; "12" has no minutes and "five" is no number,
        ' and each click ends with its own message.
        Assert.Equal({"開始時刻が不正です", "集計時間(分)が不正です"}, d.Messages.Skip(1))
    End Sub

    <Fact>
    Public Sub ALanLineShowsItsRowsByWanAddressAndPort()
        StartOnDay()
        AggregateAtNoon()
        f.ListBox1.SelectedIndex = 1
        ClickOn(f.ListBox1)
        Assert.Equal(Lan1 & vbCrLf & "Count, IP, port, label, lan, (host name)" & vbCrLf & "2, 8.8.8.8, 80, A, 1, (dns.google*)" & vbCrLf, f.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub AWanLineShowsItsRowsByLanAddress()
        StartOnDay()
        AggregateAtNoon()
        f.ListBox2.SelectedIndex = 1
        ClickOn(f.ListBox2)
        Assert.Equal(Wan1 & vbCrLf & "Count, IP, label, lan, (host name)" & vbCrLf & "2, 192.168.0.1, A, 1, (pc1)" & vbCrLf, f.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub BuildingAConditionWritesItsFragmentAndRecountsTheGraph()
        StartOnDay()
        f.CheckBox1.Checked = True
        f.ComboBox2.Text = "in_ip" : f.ComboBox1.Text = "=" : f.TextBox5.Text = "192.168.0.2"
        f.ComboBox4.Text = "out_port" : f.ComboBox3.Text = "=" : f.TextBox6.Text = "53"
        f.ComboBox6.Text = "label" : f.ComboBox5.Text = "前方一致" : f.TextBox7.Text = "B"
        f.ComboBox8.Text = "tcp_udp" : f.ComboBox7.Text = "含む" : f.TextBox8.Text = "u"
        f.Button3.PerformClick()
        Assert.Equal("in_ip = -1062731774 AND out_port = -32715 AND label LIKE 'B%' AND tcp_udp LIKE '%u%'", f.TextBox9.Text)
        Assert.Equal(New Dictionary(Of Integer, Integer) From {{151200, 1}}, Buckets(f))

        f.ComboBox5.Text = "後方一致" : f.TextBox7.Text = "A"
        f.Button3.PerformClick()
        Assert.EndsWith("label LIKE '%A' AND tcp_udp LIKE '%u%'", f.TextBox9.Text)
        ' The label of the 12:02 row is B, so the suffix condition on A matches nothing.
        Assert.Empty(Buckets(f))

        f.TextBox5.Text = "192.168.0"
        f.Button3.PerformClick()
        f.TextBox5.Text = "192.168.0.2" : f.TextBox6.Text = "dns"
        f.Button3.PerformClick()
        ' Three octets fail IPtoInt and "dns" is no port; each gives its message and leaves the
        ' fragment built before.
        Assert.Equal({"IPが不正です", "ポート番号が不正です"}, d.Messages.Skip(1))
        Assert.EndsWith("label LIKE '%A' AND tcp_udp LIKE '%u%'", f.TextBox9.Text)
    End Sub

    <Fact>
    Public Sub TheConditionAppliesToTheGraphAndTheAggregateWhileChecked()
        StartOnDay()
        f.TextBox9.Text = "tcp_udp = 'u'"
        f.CheckBox1.Checked = True
        ' Checking the box applies a hand-typed condition at once: only the 12:02 udp row is left.
        Assert.Equal(New Dictionary(Of Integer, Integer) From {{151200, 1}}, Buckets(f))
        AggregateAtNoon()
        Assert.Equal({LanHeader, Lan2}, Items(f.ListBox1))
        f.CheckBox1.Checked = False
        Assert.Equal(2, Buckets(f).Count)
    End Sub

    <Fact>
    Public Sub ThePanelButtonShowsTheGridAndHidingItDropsTheCondition()
        StartOnDay()
        f.Button4.PerformClick()
        Assert.True(f.DataGridView1.Visible)
        Assert.Equal({"<<", "250"}, {f.Button4.Text, f.TableLayoutPanel2.ColumnStyles(1).Width.ToString})
        AggregateAtNoon()
        ' The grid holds the three raw rows of the noon window.
        Assert.Equal(3, CType(f.DataGridView1.DataSource, DataTable).Rows.Count)

        f.TextBox9.Text = "tcp_udp = 'u'"
        f.CheckBox1.Checked = True
        f.Button4.PerformClick()
        Assert.False(f.DataGridView1.Visible)
        Assert.False(f.CheckBox1.Checked)
        Assert.Equal({">>", "0"}, {f.Button4.Text, f.TableLayoutPanel2.ColumnStyles(1).Width.ToString})
        ' Hiding the panel unchecks the box, so the graph is recounted without the condition.
        Assert.Equal(2, Buckets(f).Count)
    End Sub

    <Fact>
    Public Sub ResizingRedrawsBothGraphsAtTheNewSize()
        StartOnDay()
        ClickOn(f.PictureBox1, f.PictureBox1.Width \ 2)
        Dim before As Integer = f.PictureBox1.Width
        f.Width += 200
        Assert.True(f.PictureBox1.Width > before)
        Assert.Equal(f.PictureBox1.Size, f.PictureBox1.Image.Size)
        Assert.Equal(f.PictureBox2.Size, f.PictureBox2.Image.Size)
    End Sub

End Class
