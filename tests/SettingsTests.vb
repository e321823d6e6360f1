Imports System.IO
Imports System.Net
Imports System.Net.Sockets

' The settings window, the settings file and registry, the crypto, POP before SMTP.
Public Class SettingsTests
    ''' <summary>
    ''' Button11 opens the settings dialog, and Single also asserts that exactly one dialog is open.
    ''' </summary>
    Private Function OpenSettings(f As Form1) As StDialog
        f.Button11.PerformClick()
        Return Application.OpenForms.OfType(Of StDialog).Single
    End Function

    <Fact>
    Public Sub SavedSettingsReachTheButtonsAndTheNextStart_CancelKeepsThem()
        File.Delete(ConfigFile)
        Dim f = Start()
        Dim d = OpenSettings(f)
        ' The eleven values go in order into TextBox1 to TextBox11. The second account's ID is
        ' left empty on purpose.
        Dim typed = {"seller_a", "パス1", "", "p2", "seller_c", "p3", "lic@mail.example", "CODE", "me@mail.example", "5", "7"}
        Dim boxes = {d.TextBox1, d.TextBox2, d.TextBox3, d.TextBox4, d.TextBox5, d.TextBox6, d.TextBox7, d.TextBox8, d.TextBox9, d.TextBox10, d.TextBox11}
        For i = 0 To 10
            boxes(i).Text = typed(i)
        Next
        d.OK_Button.PerformClick()
        ' An account with an empty ID shows 設定なし on its login button and disables it.
        Assert.Equal({"seller_a", "設定なし", "seller_c"}, {f.Button12.Text, f.Button13.Text, f.Button14.Text})
        Assert.Equal({True, False, True}, {f.Button12.Enabled, f.Button13.Enabled, f.Button14.Enabled})
        ' Settings.Instance keeps the password in encrypted form, so the typed text never equals
        ' the stored value.
        Assert.NotEqual("パス1", Form1.Settings.Instance.PW)

        ' A fresh Start rereads the saved file, and the Setting properties hand back the decrypted
        ' plain text.
        f = Start()
        Assert.Equal(typed, {f.SettingID, f.SettingPW, f.SettingID2, f.SettingPW2, f.SettingID3, f.SettingPW3, f.SettingMailID, f.SettingCode, f.SettingMail, f.SettingWait1, f.SettingWait2})
        d = OpenSettings(f)
        Assert.Equal("パス1", d.TextBox2.Text)
        d.TextBox1.Text = "other"
        ' Cancel drops the edit in both places, the button label and the file read by the next
        ' Start.
        d.Cancel_Button.PerformClick()
        Assert.Equal("seller_a", f.Button12.Text)
        Assert.Equal("seller_a", Start().SettingID)
    End Sub

    <Fact>
    Public Sub SettingsRoundTripThroughXmlAndRegistry_CryptoDecryptsWhatItEncrypted()
        Dim c As New Form1.CrypticClass
        Dim secret = c.Encrypt("日本語のパスワード")
        Assert.NotEqual("日本語のパスワード", secret)
        Assert.Equal("日本語のパスワード", New Form1.CrypticClass().Decrypt(secret))
        ' An empty string stays empty instead of becoming ciphertext.
        Assert.Equal("", c.Encrypt(""))

        ' Settings.Instance is the shared object that every Save and Load method reads or
        ' replaces.
        Form1.Settings.Instance = New Form1.Settings With {.ID = "出品者", .PW = secret, .SinWait1 = "3"}
        Form1.Settings.SaveToXmlFile()
        Form1.Settings.SaveToRegistry()
        Form1.Settings.Instance = New Form1.Settings
        Form1.Settings.LoadFromXmlFile()
        Assert.Equal({"出品者", secret, "3"}, {Form1.Settings.Instance.ID, Form1.Settings.Instance.PW, Form1.Settings.Instance.SinWait1})
        File.WriteAllText(ConfigFile, "not a settings file")
        ' A file with the wrong content makes the XML load throw, not return defaults.
        Assert.ThrowsAny(Of InvalidOperationException)(Sub() Form1.Settings.LoadFromXmlFile())
        ' A valid file is rewritten here, and the registry copy is then checked on its own.
        Form1.Settings.SaveToXmlFile()
        Form1.Settings.Instance = New Form1.Settings
        Form1.Settings.LoadFromRegistry()
        Assert.Equal({"出品者", secret, "3"}, {Form1.Settings.Instance.ID, Form1.Settings.Instance.PW, Form1.Settings.Instance.SinWait1})
        ' The file is removed so later tests start from a first run.
        File.Delete(ConfigFile)
    End Sub

    ' A POP3 peer on loopback that answers +OK to all but PASS, which gets passReply.
    Private Function Peer(passReply As String) As Integer
        ' Port 0 lets the system pick a free port, which is read back at the end.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim t As New Threading.Thread(
            Sub()
                ' One client is served. Each line gets a reply until the client closes the stream,
                ' and then the listener stops.
                Using client = l.AcceptTcpClient(), s = client.GetStream(), r As New StreamReader(s), w As New StreamWriter(s) With {.AutoFlush = True, .NewLine = vbCrLf}
                    w.WriteLine("+OK ready")
                    Dim line = r.ReadLine()
                    Do While line IsNot Nothing
                        w.WriteLine(If(line.StartsWith("PASS"), passReply, "+OK"))
                        line = r.ReadLine()
                    Loop
                End Using
                l.Stop()
            End Sub) With {.IsBackground = True}
        t.Start()
        Return CType(l.LocalEndpoint, IPEndPoint).Port
    End Function

    <Fact>
    Public Sub PopBeforeSmtp_PassesOnOK_ThrowsOnARefusedPassword()
        Dim f As New Form1
        ' Each call gets its own peer, because a peer serves a single connection.
        f.PopBeforeSmtp("localhost", Peer("+OK"), "user", "pass")
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() f.PopBeforeSmtp("localhost", Peer("-ERR"), "user", "wrong"))
        Assert.Equal("パスワードエラー", ex.Message)
    End Sub
End Class
