''' <summary>
''' Lists new auctions from TextBox1, one per non-blank line of tab-separated title, start price and
''' days, by driving an Internet Explorer object. It loads the submit page, fills the first elements
''' named title, price and days with fields 0–2, clicks submit, then clicks confirm on the next
''' page. After each click it pumps events Interbal+1 times and waits for ReadyState 4 and not Busy.
''' Success needs 完了 on the last page. A line holding only a title and price lacks item(2), so it
''' fails inside the Try and is logged as an error under item(0), which Split always yields. Later
''' attempts wait Val(SettingWait2) seconds; Close_flug works as in Saisyuppin.
''' </summary>
Public Class Syuppin

    Private Close_flug As Boolean = True

    Private Sub Syuppin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            If Close_flug = True Then
                Me.Visible = False
                Me.Owner.Visible = True
            End If
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim f As Form1 = Me.Owner
        Dim cnt, cnt2, i As Integer
        Dim t As Date
        Dim item() As String

        Button1.Enabled = False
        Button2.Enabled = False
        Close_flug = False
        TextBox2.Text = "出品処理中"

        Dim ie = CreateObject("InternetExplorer.application")

        For Each line As String In TextBox1.Lines
            If line.Trim = "" Then Continue For
            item = Split(line, vbTab)

            '2商品目からは設定の秒数だけ待つ
            t = Now.AddSeconds(Val(f.SettingWait2))
            Do While cnt + cnt2 > 0 And Now < t
                System.Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(10)
            Loop

            Try
                ie.Navigate("http://auctions.yahoo.co.jp/jp/show/submit")

                Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                    System.Windows.Forms.Application.DoEvents()
                Loop

                ie.Document.getElementsByName("title")(0).Value = item(0)
                ie.Document.getElementsByName("price")(0).Value = item(1)
                ie.Document.getElementsByName("days")(0).Value = item(2)
                ie.Document.getElementsByName("submit")(0).Click()

                For i = 0 To f.Interbal
                    System.Windows.Forms.Application.DoEvents()
                Next

                Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                    System.Windows.Forms.Application.DoEvents()
                Loop

                '確認ページ
                ie.Document.getElementsByName("confirm")(0).Click()

                For i = 0 To f.Interbal
                    System.Windows.Forms.Application.DoEvents()
                Next

                Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                    System.Windows.Forms.Application.DoEvents()
                Loop

                If InStr(1, ie.Document.Body.InnerHtml, "完了") = 0 Then
                    Throw New Exception("出品エラー")
                End If

                cnt += 1
                TextBox2.Text = TextBox2.Text + vbCrLf + item(0) + "　出品完了"
            Catch ex As Exception
                cnt2 += 1
                TextBox2.Text = TextBox2.Text + vbCrLf + item(0) + "　出品エラー"
            End Try
        Next

        ie.Quit()
        TextBox2.Text = TextBox2.Text + vbCrLf + "終了　出品 " + cnt.ToString + " 商品 / エラー " + cnt2.ToString + " 商品"

        Button1.Enabled = True
        Button2.Enabled = True
        Close_flug = True
    End Sub

End Class
