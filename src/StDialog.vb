''' <summary>
''' Edits the owner Form1's account and wait settings. Load copies eleven Setting fields into
''' TextBox1–11. OK writes them into Form1.Settings.Instance, passing only the three passwords
''' through CrypticClass.Encrypt, and saves with SaveToBinaryFile. It then copies the plain texts
''' back onto the owner, so the owner keeps unencrypted passwords while Settings holds Encrypt's
''' output. Last, OK sets Button12–14 on the owner: each is enabled and captioned with its ID only
''' when both ID and password are non-empty, otherwise disabled with 設定なし. The waits stay strings
''' here; Saisyuppin and Syuppin read them through Val. Cancel closes and saves nothing.
''' </summary>
Public Class StDialog

    Private Sub StDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim f As Form1 = Me.Owner

        TextBox1.Text = f.SettingID
        TextBox2.Text = f.SettingPW
        TextBox3.Text = f.SettingID2
        TextBox4.Text = f.SettingPW2
        TextBox5.Text = f.SettingID3
        TextBox6.Text = f.SettingPW3
        TextBox7.Text = f.SettingMailID
        TextBox8.Text = f.SettingCode
        TextBox9.Text = f.SettingMail
        TextBox10.Text = f.SettingWait1
        TextBox11.Text = f.SettingWait2
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim f As Form1 = Me.Owner
        Dim c As New Form1.CrypticClass

        Form1.Settings.Instance.ID = TextBox1.Text
        Form1.Settings.Instance.PW = c.Encrypt(TextBox2.Text)
        Form1.Settings.Instance.ID2 = TextBox3.Text
        Form1.Settings.Instance.PW2 = c.Encrypt(TextBox4.Text)
        Form1.Settings.Instance.ID3 = TextBox5.Text
        Form1.Settings.Instance.PW3 = c.Encrypt(TextBox6.Text)
        Form1.Settings.Instance.MailID = TextBox7.Text
        Form1.Settings.Instance.Code = TextBox8.Text
        Form1.Settings.Instance.mail = TextBox9.Text
        Form1.Settings.Instance.SinWait1 = TextBox10.Text
        Form1.Settings.Instance.SinWait2 = TextBox11.Text
        Form1.Settings.SaveToBinaryFile()

        f.SettingID = TextBox1.Text
        f.SettingPW = TextBox2.Text
        f.SettingID2 = TextBox3.Text
        f.SettingPW2 = TextBox4.Text
        f.SettingID3 = TextBox5.Text
        f.SettingPW3 = TextBox6.Text
        f.SettingMailID = TextBox7.Text
        f.SettingCode = TextBox8.Text
        f.SettingMail = TextBox9.Text
        f.SettingWait1 = TextBox10.Text
        f.SettingWait2 = TextBox11.Text

        LoginButton(f.Button12, f.SettingID, f.SettingPW)
        LoginButton(f.Button13, f.SettingID2, f.SettingPW2)
        LoginButton(f.Button14, f.SettingID3, f.SettingPW3)

        Me.Close()
    End Sub

    'ログインボタンを設定に合わせる（Form1_Shownと同じ）
    Private Sub LoginButton(ByVal b As Button, ByVal id As String, ByVal pw As String)
        If id <> "" And pw <> "" Then
            b.Enabled = True
            b.Text = id
        Else
            b.Enabled = False
            b.Text = "設定なし"
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
