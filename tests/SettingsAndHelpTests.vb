''' <summary>
''' Drives Form2 and HelpForm, opened from Form1's menu or directly, with Dialogs answering each
''' form once it is open. The settings run checks the values Form2 shows, the five lines it writes
''' to SyslogReceiveSup.ini and that a new Form1 reads them back. The other runs check Form2's
''' refusals of bad values, and that HelpForm is shown and is gone after its button is pressed.
''' </summary>
Public Class SettingsAndHelpTests
    Inherits FormTest

    <Fact>
    Public Sub TheSettingsDialogSavesFiveLinesThatTheNextStartUses()
        Clean()
        Start()
        Dim shown() As String = Nothing
        d.Handlers("Form2") = Sub(dialog)
                                  Dim s As Form2 = CType(dialog, Form2)
                                  shown = {s.TextBox1.Text, s.TextBox2.Text, s.TextBox3.Text, s.TextBox4.Text}
                                  s.TextBox1.Text = Docs & "\other"
                                  s.TextBox3.Text = "15"
                                  s.TextBox4.Text = "12"
                                  s.Button2.PerformClick()
                              End Sub
        f.ToolStripMenuItem2.PerformClick()
        ' The defaults shown are the SyslogReceive2 folder under Docs, the parent name
        ' SyslogReceive2, a span of 5 and a font size of 10.
        Assert.Equal({Docs & "\SyslogReceive2", "SyslogReceive2", "5", "10"}, shown)
        Assert.Equal({"SyslogReceiveSup", Docs & "\other", "SyslogReceive2", "15", "12"}, IO.File.ReadAllLines(IniFile))
        ' Messages(0) is the startup message about yesterday's missing log.
        Assert.StartsWith(Docs & "\SyslogReceiveSup\SyslogReceiveSup.iniに保存しました", d.Messages(1))

        f.Dispose()
        Start()
        Assert.Equal({Docs & "\other", "15"}, {MdbPath, f.TextBox4.Text})
        Assert.Equal(12.0F, f.ListBox1.Font.Size)
    End Sub

    <Fact>
    Public Sub TheSettingsDialogRefusesASpanOrFontSizeThatIsNotAPositiveNumber()
        Clean()
        Using s As New Form2
            s.Show()
            ' Each pair breaks one field: a zero or non-numeric span, or a negative or non-numeric
            ' font size; no file is written and the dialog stays open.
            For Each bad In {({"0", "10"}), ({"x", "10"}), ({"5", "-1"}), ({"5", "big"})}
                s.TextBox3.Text = bad(0)
                s.TextBox4.Text = bad(1)
                s.Button2.PerformClick()
            Next
            Assert.Equal({"検索幅(分)は正の整数にしてください", "検索幅(分)の値が不正です", "文字サイズは正の値にしてください", "文字サイズの値が不正です"}, d.Messages)
            Assert.False(IO.File.Exists(IniFile))
            Assert.True(s.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TheHelpOpensFromTheMenuAndItsButtonClosesIt()
        Clean()
        Start()
        Dim shown As Boolean = False
        d.Handlers("HelpForm") = Sub(help)
                                     shown = help.Visible
                                     CType(help, HelpForm).Button1.PerformClick()
                                 End Sub
        f.ToolStripMenuItem3.PerformClick()
        Assert.True(shown)
        Assert.Empty(Application.OpenForms.OfType(Of HelpForm))
    End Sub

End Class
