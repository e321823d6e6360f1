Imports System.IO

Public Class StartTests
    <Fact>
    Public Sub FirstStartWritesDefaults_SavedAccountShowsItsID()
        ' Without the file, Start takes the first-run path and writes defaults.
        File.Delete(ConfigFile)
        Dim f = Start()
        Assert.True(f.Visible)
        Assert.True(File.Exists(ConfigFile))
        For Each b In {f.Button12, f.Button13, f.Button14}
            Assert.Equal("設定なし", b.Text)
            Assert.False(b.Enabled)
        Next
        ' Skip(2) passes over the first two columns.
        Assert.Equal({"ｵｰｸｼｮﾝID", "ﾍﾟｰｼﾞ", "商品タイトル", "時間", "ｳｫｯﾁ", "入札"}, f.DataGridView1.Columns.Cast(Of DataGridViewColumn).Skip(2).Select(Function(c) c.HeaderText))
        Assert.Equal({"なし", "時間", "日"}, f.ComboBox1.Items.Cast(Of String))
        f.Dispose()

        ' Only the first account is filled, so the second and third buttons stay unset.
        SaveAccounts("seller_a", "pass1", "", "", "", "")
        f = Start()
        Assert.Equal("seller_a", f.Button12.Text)
        Assert.True(f.Button12.Enabled)
        Assert.Equal("pass1", f.SettingPW)
        Assert.Equal("設定なし", f.Button13.Text)
        f.Dispose()

        ' A file that isn't a settings file is closed after the failed read, and the defaults are written over it.
        File.WriteAllText(ConfigFile, "not a settings file")
        ' Start over the bad file falls back to the defaults.
        f = Start()
        Assert.Equal("設定なし", f.Button12.Text)
        ' The binary load has to succeed on the rewritten file without throwing.
        Form1.Settings.LoadFromBinaryFile()
    End Sub
End Class
