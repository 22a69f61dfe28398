Imports System.Reflection
Imports Mono.Data.Sqlite

'The tests share the module's state and the program's folders, so they run one at a time
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the dialogs that the code under test opens while it is in use: every message box is
''' recorded and closed, and a form whose type has a handler gets it once, from the message loop.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Handlers As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly Seen As New HashSet(Of Form)
    Private WithEvents Clock As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim name As String = f.GetType().Name
            If name = "MessageBoxForm" AndAlso Seen.Add(f) Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.Close()
            ElseIf Handlers.ContainsKey(name) AndAlso Seen.Add(f) Then
                Dim shown As Form = f
                f.BeginInvoke(Sub() Handlers(name)(shown))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Dispose()
    End Sub
End Class

'A test through the program's forms: the dialogs they open are answered, and Form1 is closed after
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly d As New Dialogs
    Protected f As Form1

    Protected Sub Start()
        f = New Form1
        f.Show()
    End Sub

    'Form1 showing the test day, its files in the default MDB folder
    Protected Sub StartOnDay(Optional withHostFile As Boolean = True)
        Clean()
        MakeDay(MdbFolder, "SyslogReceive2", Day, withHostFile)
        Start()
        f.DateTimePicker1.Value = Day
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If f IsNot Nothing Then f.Dispose()
        d.Dispose()
    End Sub
End Class

Public Module TestHelpers

    'The home folder of the test run: a temporary one (README)
    Public ReadOnly Docs As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    Public ReadOnly MdbFolder As String = Docs & "/SyslogReceive2"
    Public ReadOnly IniFile As String = Docs & "/SyslogReceiveSup/SyslogReceiveSup.ini"
    Public ReadOnly Day As New Date(2024, 3, 15)

    '192.168.0.1 and 192.168.0.2 talk to 8.8.8.8:80 and 1.1.1.1:53 at 12:00 and 01:00 of the 15th
    Public ReadOnly DayRows() As String = {
        "15120012, 'A', '1', 't', 'o', -1062731775, -32000, 134744072, -32688",
        "15120100, 'A', '1', 't', 'o', -1062731775, -32001, 134744072, -32688",
        "15120200, 'B', '1', 'u', 'i', -1062731774, -30000, 16843009, -32715",
        "15010000, 'A', '1', 't', 'o', -1062731775, -32000, 134744072, -32325"}
    Public ReadOnly HostRows() As String = {
        "HostDt VALUES (-1062731775, 'pc1', 'AA-BB-CC-DD-EE-01', 15000000, 15235959)",
        "DnsHostDt VALUES (134744072, 'dns.google', 15000000, 15235959)",
        "IpMacDhcpDt VALUES (-1062731774, 'AA-BB-CC-DD-EE-02', 15000000, 15235959)"}

    'Empties the program's folders, which must lie in a temporary folder
    Public Sub Clean()
        If Not Docs.StartsWith(IO.Path.GetTempPath()) Then
            Throw New InvalidOperationException("Run the tests with HOME set to a temporary folder, as the README says")
        End If
        For Each folder In {MdbFolder, Docs & "/SyslogReceiveSup"}
            If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        Next
        IO.Directory.CreateDirectory(MdbFolder)
        SearchInterval = 5
    End Sub

    'An .mdb file as the Jet stand-in reads it: the log table, or the host tables, of schema.sql
    Public Sub MakeMdb(path As String, logFile As Boolean, inserts As IEnumerable(Of String))
        Dim schema As String = AppDomain.CurrentDomain.BaseDirectory & "/schema.sql"
        Using con As New SqliteConnection("Data Source=" & path)
            con.Open()
            For Each statement As String In IO.File.ReadAllLines(schema).Where(Function(l) l.StartsWith("CREATE") AndAlso l.Contains("LogDataTable") = logFile).Concat(inserts)
                Using cmd As New SqliteCommand(statement, con)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    'The day's pair of files in folder, named as the program looks for them
    Public Sub MakeDay(folder As String, parent As String, d As Date, withHostFile As Boolean)
        IO.Directory.CreateDirectory(folder)
        MakeMdb(folder & "/" & parent & d.ToString("_yyyyMMdd") & ".mdb", True, DayRows.Select(Function(r) "INSERT INTO LogDataTable VALUES (" & r & ")"))
        If withHostFile Then
            MakeMdb(folder & "/" & parent & "Hostname" & d.ToString("_yyyyMMdd") & ".mdb", False, HostRows.Select(Function(r) "INSERT INTO " & r))
        End If
    End Sub

    'Five-minute buckets (DDHHMM) and their counts, as the graph is drawn from them
    Public Function Buckets(f As Form1) As Dictionary(Of Integer, Integer)
        Dim dt = CType(GetType(Form1).GetField("GrpDt", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), DataTable)
        Return dt.Rows.Cast(Of DataRow).ToDictionary(Function(r) CInt(r(1)), Function(r) CInt(r("kensuu")))
    End Function

    'A click as the user makes it, for controls that have no PerformClick
    Public Sub ClickOn(c As Control, Optional x As Integer = 0)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, x, 1, 0)})
    End Sub

    'Types the path into an open-file dialog and presses Open
    Public Sub ChooseFile(dialog As Form, path As String)
        dialog.Controls.OfType(Of ComboBox).Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First().Text = path
        dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
    End Sub

    Public Function Items(lb As ListBox) As String()
        Return lb.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray
    End Function

End Module
