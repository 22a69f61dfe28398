' Edits and saves the program's settings. On load the four text boxes show the current MDB path,
' parent program name, search width and font size. The folder button fills in the path. Saving
' checks the two numeric fields, then writes every value, one per line, to an .ini file named
' after the product. Nothing is written unless both numbers are positive, and the form closes
' after a write attempt whether or not it succeeded.
Imports System.IO
Public Class Form2


    '起動時に呼ばれる
    Private Sub Form2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '既存設定の読み込み表示
        TextBox1.Text = MdbPath
        TextBox2.Text = ParentProductName
        TextBox3.Text = SearchInterval
        TextBox4.Text = FontSize
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        'MDBパスはフォルダーの選択
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBox1.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        Dim tempPathName As String
        Dim SettingString As String
        'プログラム名
        SettingString = Me.ProductName & vbNewLine
        SettingString &= TextBox1.Text & vbNewLine
        SettingString &= TextBox2.Text & vbNewLine
        Try
            ' CInt rounds decimal text, so "4.6" becomes 5 and is saved as 5. Non-numeric or
            ' out-of-range text throws, and the Catch turns that into a message. A zero or
            ' negative value also stops the save before anything is written.
            Dim tempint As Integer = CInt(TextBox3.Text)
            If tempint <= 0 Then
                MsgBox("検索幅(分)は正の整数にしてください")
                Exit Sub
            End If
            SettingString &= tempint.ToString & vbNewLine
        Catch ex As Exception
            MsgBox("検索幅(分)の値が不正です")
            Exit Sub
        End Try
        Try
            Dim tempint As Integer = CInt(TextBox4.Text)
            If tempint <= 0 Then
                MsgBox("文字サイズは正の値にしてください")
                Exit Sub
            End If
            SettingString &= tempint.ToString & vbNewLine
        Catch ex As Exception
            MsgBox("文字サイズの値が不正です")
            Exit Sub
        End Try
        '同名のフォルダーが存在しない場合作成
        If System.IO.Directory.Exists(SettingIniPathName) = False Then
            System.IO.Directory.CreateDirectory(SettingIniPathName)
        End If
        'フルパス名
        tempPathName = SettingIniPathName & "\" & Me.ProductName & ".ini"

        Try
            File.WriteAllText(tempPathName, SettingString)
            MsgBox(tempPathName & "に保存しました" & vbNewLine & _
                   "設定は次回起動時から有効です")
        Catch ex As Exception
            MsgBox(tempPathName & "に保存できませんでした")
        End Try
        ' This line runs after a successful write and after a failed one, so the form closes
        ' either way once validation has passed.
        Me.Close()
    End Sub

End Class
