Imports System.Security.Cryptography
Imports System.Text
Imports System.Net.Mail
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.IO


Partial Public Class Form1
    ''' <summary>
    ''' Text buffer that List_save rebuilds from scratch. It holds every grid cell value followed by
    ''' a tab, with each grid row ended by CR LF.
    ''' </summary>
    Public output As String = String.Empty
    ''' <summary>
    ''' Table behind DataGridView1, shared by every job on this form. The scrape writes into it by
    ''' position: 1 is the four-digit row number, 2 the auction ID, 3 the host prefix cut from the
    ''' item link, 4 the title, 5 the remaining time, 6 the watch count and 7 the bid count.
    ''' Position 0 is the check flag that the bulk actions read. The loops that walk it stop at the
    ''' first row whose position 1 is empty.
    ''' </summary>
    Public dt As New DataTable
    ''' <summary>
    ''' Amount for Chumoku. Chumoku returns at once unless this is non-empty and numeric. Otherwise
    ''' it writes the value into the dpd field of each checked item's page.
    ''' </summary>
    Public DialogString As String

    ''' <summary>
    ''' First account pair, loaded in Form1_Shown. The password is decrypted through CrypticClass. A
    ''' pair counts as configured only when both halves are non-empty; that test enables Button12
    ''' and puts the ID on it, and Button12_Click logs in with the pair.
    ''' </summary>
    Public SettingID As String
    Public SettingPW As String

    ''' <summary>
    ''' Second account pair, tested the same way for Button13 and used by Button13_Click.
    ''' </summary>
    Public SettingID2 As String
    Public SettingPW2 As String

    ''' <summary>
    ''' Third account pair, tested the same way for Button14 and used by Button14_Click.
    ''' </summary>
    Public SettingID3 As String
    Public SettingPW3 As String

    ''' <summary>
    ''' Recipient of the result mail that Chumoku sends in SolnoriaMode. An empty value skips the
    ''' mail entirely.
    ''' </summary>
    Public SettingMail As String
    ''' <summary>
    ''' Sent as the mail and code query parameters of the access check in Button1_Click.
    ''' </summary>
    Public SettingMailID As String
    Public SettingCode As String

    ''' <summary>
    ''' Copied from SinWait1 and SinWait2 in Form1_Shown. After a failed settings load both are "0".
    ''' </summary>
    Public SettingWait1 As String
    Public SettingWait2 As String

    ''' <summary>
    ''' While False, Form1_FormClosing cancels every close request. Enabled_False clears it when a
    ''' long browser job starts, and Enabled_True or the error branches set it back. This keeps the
    ''' form open while a job is still pumping DoEvents.
    ''' </summary>
    Public Close_flug As Boolean = True
    ''' <summary>
    ''' Guards the one-time creation of the Saisyuppin and Syuppin forms, so a repeated Shown event
    ''' reuses the existing instances.
    ''' </summary>
    Public Dialog_flug As Boolean = False

    ''' <summary>
    ''' Owned child forms created once in Form1_Shown. Button9 and Button10 hide this form and bring
    ''' one of them forward.
    ''' </summary>
    Public Saisyuppin As Saisyuppin
    Public Syuppin As Syuppin

    ''' <summary>
    ''' Number of Application.DoEvents passes used as a fixed pause after a navigation or click,
    ''' before the ReadyState loop starts polling. The pause makes it less likely that the poll sees
    ''' the previous, already completed page as done. Chumoku uses 1500000 passes, fifteen times
    ''' this value, for its longer pauses.
    ''' </summary>
    Public Interbal As Integer = 100000
    ''' <summary>
    ''' Chosen once per Shown in the range 0 to 99 and appended as the rnd parameter of the
    ''' access-check request.
    ''' </summary>
    Public rndcode As Integer = 0

    ''' <summary>
    ''' Set by the access check in Button1_Click, depending on which of two marker strings the
    ''' response page contains.
    ''' </summary>
    Public SiYuryoMode As String = "0"

    ''' <summary>
    ''' When True, Button9 and Button10 stay disabled. Form1_Shown disables them and Enabled_True
    ''' skips them.
    ''' </summary>
    Public SeigenMode As Boolean = False
    ''' <summary>
    ''' When True: CheckBox20 is shown, the vendor page and the access check are skipped, Chumoku
    ''' may run the hot-auction entry step, and Chumoku mails its result.
    ''' </summary>
    Public SolnoriaMode As Boolean = False
    ''' <summary>
    ''' The access check in Button1_Click runs only when this is True and SolnoriaMode is False.
    ''' </summary>
    Public NinshoMode As Boolean = True

    Public DebugMode As Boolean = False


    ''' <summary>
    ''' Refuses to close while a job holds Close_flug at False. The refusal applies to closes from
    ''' the user and from code alike.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Close_flug = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Builds dt and the grid, loads and decrypts the saved settings, labels the account buttons,
    ''' and creates the child forms. GetDataTable must read the designer's grid columns before they
    ''' are cleared and the grid is rebound to dt. The width and header lines that follow assume dt
    ''' ended up with at least eight columns.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        GetDataTable()                                  'dataGirdViewの項目をdatatableにコピー

        ' Removes the designer columns so that the grid generates its columns from dt instead of
        ' showing both sets.
        DataGridView1.Columns.Clear()                  '一旦項目をクリア
        DataGridView1.DataSource = dt
        DataGridView1.Columns(0).Width = 20
        DataGridView1.Columns(1).Width = 35
        DataGridView1.Columns(2).Width = 80
        DataGridView1.Columns(3).Width = 45
        DataGridView1.Columns(4).Width = 470
        DataGridView1.Columns(5).Width = 60
        DataGridView1.Columns(6).Width = 30
        DataGridView1.Columns(7).Width = 30
        DataGridView1.Columns(0).HeaderText = ""
        DataGridView1.Columns(1).HeaderText = ""
        DataGridView1.Columns(2).HeaderText = "ｵｰｸｼｮﾝID"
        DataGridView1.Columns(3).HeaderText = "ﾍﾟｰｼﾞ"
        DataGridView1.Columns(4).HeaderText = "商品タイトル"
        DataGridView1.Columns(5).HeaderText = "時間"
        DataGridView1.Columns(6).HeaderText = "ｳｫｯﾁ"
        DataGridView1.Columns(7).HeaderText = "入札"

        ComboBox1.Items.Add("なし")
        ComboBox1.Items.Add("時間")
        ComboBox1.Items.Add("日")

        ' Selects the second entry, 時間, so the time-unit condition in Button3_Click is active from
        ' the start.
        ComboBox1.Text = ComboBox1.GetItemText(ComboBox1.Items(1))

        If SeigenMode = True Then
            Button9.Enabled = False
            Button10.Enabled = False
        End If

        If SolnoriaMode = True Then
            CheckBox20.Visible = True
        End If

        ' GetDataTable copies the grid's rows, which include the new-row placeholder while adding
        ' rows is still allowed. Turning adding off and removing row 0 drops that blank copy from
        ' the bound dt.
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.Rows.RemoveAt(0)


        ' When more than one process with this executable's name is running, the count is appended
        ' to the caption. For example, a second running copy shows the title followed by 2.
        If System.Diagnostics.Process.GetProcessesByName(
     System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1 Then
            Me.Text = Me.Text & System.Diagnostics.Process.GetProcessesByName(
     System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length
        End If

        ' A missing or unreadable data.config, including data the binder rejects, falls back to
        ' empty IDs, passwords and mail values with both waits set to "0". That default is then
        ' written back, so the next start finds a valid file.
        Try
            Settings.LoadFromBinaryFile()
        Catch ex As Exception
            'ロードのとき例外が発生した時は、規定値を指定する
            Settings.Instance.ID = ""
            Settings.Instance.PW = ""
            Settings.Instance.ID2 = ""
            Settings.Instance.PW2 = ""
            Settings.Instance.ID3 = ""
            Settings.Instance.PW3 = ""

            Settings.Instance.mail = ""
            Settings.Instance.MailID = ""
            Settings.Instance.Code = ""

            Settings.Instance.SinWait1 = "0"
            Settings.Instance.SinWait2 = "0"
            'ここでは新しい設定ファイルが作成される
            '（このときアプリケーション設定ファイルのディレクトリが無ければ作成される）
            Settings.SaveToBinaryFile()
        End Try


        ' RegistryKey is left at its empty default. Decrypt returns "" for an empty stored
        ' password without reading any key, but throws when a password is stored and no key and IV
        ' can be read.
        Dim c As New CrypticClass

        SettingID = Settings.Instance.ID
        SettingPW = c.Decrypt(Settings.Instance.PW)

        SettingID2 = Settings.Instance.ID2
        SettingPW2 = c.Decrypt(Settings.Instance.PW2)

        SettingID3 = Settings.Instance.ID3
        SettingPW3 = c.Decrypt(Settings.Instance.PW3)

        SettingMail = Settings.Instance.mail
        SettingMailID = Settings.Instance.MailID
        SettingCode = Settings.Instance.Code

        SettingWait1 = Settings.Instance.SinWait1
        SettingWait2 = Settings.Instance.SinWait2

        ' A slot's button is enabled only when both its ID and password are set. Otherwise it is
        ' not enabled here and shows 設定なし.
        If SettingID <> "" And SettingPW <> "" Then
            Button12.Enabled = True
            Button12.Text = SettingID
        Else
            Button12.Text = "設定なし"
        End If

        If SettingID2 <> "" And SettingPW2 <> "" Then
            Button13.Enabled = True
            Button13.Text = SettingID2
        Else
            Button13.Text = "設定なし"
        End If

        If SettingID3 <> "" And SettingPW3 <> "" Then
            Button14.Enabled = True
            Button14.Text = SettingID3
        Else
            Button14.Text = "設定なし"
        End If

        ' Runs only once, even if Shown fires again.
        If Dialog_flug = False Then
            Saisyuppin = New Saisyuppin
            Saisyuppin.Owner = Me
            Syuppin = New Syuppin
            Syuppin.Owner = Me
            Dialog_flug = True
        End If

        Dim rnd As System.Random = New System.Random()
        ' Next(100) returns 0 to 99 inclusive.
        rndcode = rnd.Next(100)

    End Sub

    ''' <summary>
    ''' Runs the full scrape: an optional access check, then the selling-status pages from
    ''' page_start to page_end, parsing up to 51 items per page out of raw HTML into dt. At the end
    ''' Button2_Click clears the filter. dt is emptied and seeded with one blank row first, because
    ''' the parse writes into the row it computes and only adds a further row after an item that is
    ''' not the page's last.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Enabled_False()
        dt.Rows.Clear()                                 'endを検索しやすいように、値を削除
        dt.Rows.Add()
        TextBox1.Text = ""

        ' Gains one letter after each parsing step and is printed after the error message. The
        ' letters shown therefore tell how far the parse got before the failure.
        Dim soeji As String

        Dim tagPattern, myurlbody As String
        Dim n As Integer
        Dim Col_no As Integer
        Dim x1, x2, x3 As Integer
        Dim x As String
        Dim page As Integer
        Dim page_start As Integer
        Dim page_end As Integer
        Dim watch As Boolean

        Dim i As Integer
        ' Late-bound COM automation of an Internet Explorer instance. Each load is followed by
        ' polling ReadyState, where 4 means complete, together with Busy, while DoEvents keeps the
        ' form responsive. ie.Quit is called on the success path, the error path and the
        ' rejected-check path.
        Dim ie = CreateObject("InternetExplorer.application")

        If SolnoriaMode = False Then
            ie.Navigate("http://www.vendor.example/auction/test/")

            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If

        If NinshoMode = True And SolnoriaMode = False Then
            TextBox1.Text = "認証処理中です・"
            ' The mail ID, the code and rndcode go to the vendor server as query parameters. The
            ' reply page decides below whether the scrape may continue.
            ie.Navigate("http://www.vendor.example/auction/register_system/index.php?mode=access&mail=" + SettingMailID + "&code=" + SettingCode + "&rnd=" + rndcode.ToString)

            Dim l As Integer


            TextBox1.Text = TextBox1.Text + "・"

            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                System.Windows.Forms.Application.DoEvents()
            Loop

            TextBox1.Text = TextBox1.Text + "・認証処理終了" + vbCrLf

            tagPattern = "<.*?>"
            myurlbody = ie.Document.Body.InnerHtml

            ' Cuts the body at the first <SCRIPT tag, dropping one more character before it. For
            ' example, "ab<SCRIPT" gives l = 3 and Left 1, which is "a". The remaining text then
            ' has <br> turned into line breaks and every tag removed by the lazy pattern.
            l = InStr(1, myurlbody, "<SCRIPT")
            If l > 0 Then
                myurlbody = Strings.Left(myurlbody, l - 2)
            End If


            TextBox1.Text = TextBox1.Text & Regex.Replace(myurlbody.Replace("<br>", vbCrLf), tagPattern, String.Empty) & vbCrLf


            ' Only the paid or trial marker lets the scrape proceed. With neither marker, the
            ' browser is closed, Button1 and the configured account buttons are re-enabled, and
            ' the method returns without reading any listing.
            If InStr(1, ie.Document.Body.InnerHtml, "認証（有料版）") > 0 Then
                SiYuryoMode = "有料版"
            ElseIf InStr(1, ie.Document.Body.InnerHtml, "認証（試用版）") > 0 Then
                SiYuryoMode = "試用版"
            Else

                ie.Quit()

                Button1.Enabled = True
                Close_flug = True

                If SettingID <> "" And SettingPW <> "" Then
                    Button12.Enabled = True
                    Button12.Text = SettingID
                Else
                    Button12.Text = "設定なし"
                End If

                If SettingID2 <> "" And SettingPW2 <> "" Then
                    Button13.Enabled = True
                    Button13.Text = SettingID2
                Else
                    Button13.Text = "設定なし"
                End If

                If SettingID3 <> "" And SettingPW3 <> "" Then
                    Button14.Enabled = True
                    Button14.Text = SettingID3
                Else
                    Button14.Text = "設定なし"
                End If

                Exit Sub

            End If

        End If

        TextBox1.Text = TextBox1.Text + vbCrLf + "出品中商品データ取得準備中"

        Try

            ' A blank or non-numeric start page means 1, and a blank or non-numeric end page means
            ' 1000. An end below the start is raised to the start, so at least one page is read.
            ' For example, a start of 3 and an end of 2 read only page 3.
            If TextBox3.Text = "" Or Not IsNumeric(TextBox3.Text) Then
                page_start = 1
            Else
                page_start = TextBox3.Text
            End If

            If TextBox4.Text = "" Or Not IsNumeric(TextBox4.Text) Then
                page_end = 1000
            Else
                page_end = TextBox4.Text
            End If

            If page_start > page_end Then
                page_end = page_start
            End If

            page = page_start
            soeji += "L"

            ' The first request uses one form of the selling-status page. If the result lacks the
            ' alocale marker, the second form is requested with the same page number.
            ie.Navigate("http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?select=selling&apg=" + page.ToString)


            For i = 0 To Interbal
                System.Windows.Forms.Application.DoEvents()
            Next

            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                System.Windows.Forms.Application.DoEvents()
            Loop

            If InStr(1, ie.Document.Body.InnerHtml, "alocale") = 0 Then
                ie.Navigate("https://order.auctions.yahoo.co.jp/jp/show/mystatus?select=selling&page=" + page.ToString)

                For i = 0 To Interbal
                    System.Windows.Forms.Application.DoEvents()
                Next

                Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                    System.Windows.Forms.Application.DoEvents()
                Loop

            End If

            myurlbody = ie.Document.Body.InnerHtml


            ' The watch column appears only when the page has the ウォッチリスト header. The flag tells
            ' the item parse whether to expect that extra cell; without it, the positional scan
            ' would take the bid cell for the watch count.
            x1 = 1
            x1 = InStr(x1, myurlbody, "<B>ウォッチリスト")

            If x1 = 0 Then
                watch = False
            Else
                watch = True
            End If

            Do

                TextBox1.Text = TextBox1.Text + "　" + page.ToString + "ページのデータを読み込み中"
                dt.Rows.Add()
                myurlbody = ie.Document.Body.InnerHtml

                ' The parse is purely positional. x1 is a 1-based cursor that only moves forward,
                ' each field is located by the next marker after the previous one, and Mid takes
                ' the text between a '>' and the following '<'. A change in the page markup shifts
                ' every field after it.
                x1 = InStr(1, myurlbody, "LISTING")


                ' n runs from 0 to 50. Col_no places a page's items after those of earlier pages
                ' as if each page held 50. For example, with page_start 1, page 2 and n 0, Col_no
                ' is 0 + 2*50 - 50 = 50.
                For n = 0 To 50

                    Col_no = n + (page - page_start + 1) * 50 - 50
                    ' Stores the 1-based position zero-padded to four digits, so Col_no 49 gives
                    ' 0050. Later loops stop at the first row where this column is empty.
                    dt.Rows(Col_no)(1) = (Col_no + 1).ToString("D4")
                    soeji += "i"

                    ' The auction ID is the text of the first tag after the next align attribute.
                    x1 = InStr(x1, myurlbody, "align")
                    x1 = InStr(x1 + 1, myurlbody, ">")
                    x2 = InStr(x1, myurlbody, "<")
                    x3 = x2 - x1
                    x = Mid(myurlbody, x1 + 1, x3 - 1)
                    dt.Rows(Col_no)(2) = x                      'オクID
                    soeji += "p"

                    x1 = InStr(x1, myurlbody, "http")
                    x2 = InStr(x1, myurlbody, "auction") - 1
                    x3 = x2 - x1
                    x = Mid(myurlbody, x1 + 7, x3 - 7)
                    dt.Rows(Col_no)(3) = x                      'URL
                    soeji += "t"

                    ' The title is the text of the next tag after the link.
                    x1 = InStr(x1, myurlbody, ">")
                    x2 = InStr(x1, myurlbody, "<")
                    x3 = x2 - x1
                    x = Mid(myurlbody, x1 + 1, x3 - 1)
                    dt.Rows(Col_no)(4) = x                      'タイトル
                    TextBox1.Text = TextBox1.Text + "･"
                    soeji += "t"

                    ' Skips four cell closings to reach the cells that follow the title. The count
                    ' fixes which cell the watch or bid scan starts from.
                    x1 = InStr(x1, myurlbody, "/td")
                    x1 = InStr(x1 + 1, myurlbody, "/td")
                    x1 = InStr(x1 + 1, myurlbody, "/td")
                    x1 = InStr(x1 + 1, myurlbody, "/td")


                    ' Reads the watch cell only when the page has that column, so the bid scan
                    ' below starts after it.
                    If watch = True Then
                        x1 = InStr(x1 + 1, myurlbody, "align")      'ウオッチ
                        x1 = InStr(x1, myurlbody, ">")
                        x2 = InStr(x1, myurlbody, "<")
                        x3 = x2 - x1
                        x = Mid(myurlbody, x1 + 1, x3 - 1)
                        dt.Rows(Col_no)(6) = x                      'ウオッチ
                        soeji += "t"

                    End If

                    ' When the first tag after align is immediately followed by '<' (x3 = 1, empty
                    ' text), the number sits inside a nested tag. In that case the cursor moves to
                    ' the next '>' at least five characters further on.
                    x1 = InStr(x1 + 1, myurlbody, "align")      '入札
                    x1 = InStr(x1, myurlbody, ">")
                    x2 = InStr(x1, myurlbody, "<")
                    x3 = x2 - x1


                    If x3 = 1 Then
                        x1 = InStr(x1 + 5, myurlbody, ">")
                        x2 = InStr(x1, myurlbody, "<")
                        x3 = x2 - x1
                    End If

                    x = Mid(myurlbody, x1 + 1, x3 - 1)
                    dt.Rows(Col_no)(7) = x                      '入札
                    soeji += "t"

                    ' Steps through successive tags after the right marker until one with
                    ' non-empty text (x3 > 1) is found. That text is the remaining time.
                    x1 = InStr(x1 + 1, myurlbody, "right")      '時間
                    Do
                        x1 = InStr(x1 + 1, myurlbody, ">")
                        x2 = InStr(x1, myurlbody, "<")
                        x3 = x2 - x1
                    Loop Until x3 > 1
                    x = Mid(myurlbody, x1 + 1, x3 - 1)
                    dt.Rows(Col_no)(5) = x                      '時間
                    soeji += "n"

                    ' End-of-page test. The scan moves to the next #ffff marker, and if there is
                    ' no further #ffff after it, this item was the page's last and no spare row is
                    ' added. The align check that follows can also end the page. Otherwise one
                    ' blank row is appended for the next item.
                    x1 = InStr(x1, myurlbody, "#ffff")
                    x2 = InStr(x1 + 1, myurlbody, "#ffff")
                    If x2 = 0 Then Exit For
                    x2 = InStr(x1, myurlbody, "align")
                    x2 = InStr(x2 + 1, myurlbody, ">")
                    x3 = InStr(x2, myurlbody, "<")
                    x3 = x3 - x2
                    If x3 = 0 Then Exit For


                    dt.Rows.Add()

                Next

                ' Moves the caret to the end so the progress text stays scrolled into view while
                ' the next page loads.
                TextBox1.SelectionStart = TextBox1.Text.Length
                TextBox1.Focus()
                TextBox1.ScrollToCaret()

                ' A 次の50件 link means another page exists. The page number goes up, and the next
                ' request uses the URL form matching the current page: a missing MASTHEAD marker
                ' picks the order-status form. Without the link x1 is 0 and the loop ends; it also
                ' ends once page passes page_end.
                x1 = InStr(1, myurlbody, "次の50件")

                If x1 > 0 Then
                    page += 1
                    If InStr(1, ie.Document.Body.InnerHtml, "MASTHEAD") = 0 Then
                        ie.Navigate("https://order.auctions.yahoo.co.jp/jp/show/mystatus?select=selling&page=" + page.ToString)
                    Else
                        ie.Navigate("http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?select=selling&apg=" + page.ToString)
                    End If

                    For i = 0 To Interbal
                        System.Windows.Forms.Application.DoEvents()
                    Next

                    Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                        System.Windows.Forms.Application.DoEvents()
                    Loop

                End If


            Loop Until (x1 < 1) Or (page > page_end)


            TextBox1.Text = TextBox1.Text + "データ取得完了" + System.Environment.NewLine

            TextBox1.SelectionStart = TextBox1.Text.Length
            TextBox1.Focus()
            TextBox1.ScrollToCaret()

            ' The rows added ahead of time leave a blank row at the end, which is removed here.
            ' Both counts are taken after the removal.
            dt.Rows(dt.Rows.Count - 1).Delete()
            Label3.Text = "データ取得商品数： " + dt.Rows.Count.ToString + "商品"
            Label4.Text = "表示商品数： " + dt.Rows.Count.ToString + "商品"
            ie.Quit()
            Enabled_True()
            ' Clears any row filter and refreshes the shown count for the new data.
            Button2_Click(sender, e)

        Catch ex As Exception
            ' Any exception during navigation or parsing lands here. The browser is closed, dt is
            ' emptied, and the user is asked to check the ID and password.
            TextBox1.Text = TextBox1.Text + "　エラーが発生しました！　" + soeji
            ie.Quit()
            Button1.Enabled = True

            If SettingID <> "" And SettingPW <> "" Then
                Button12.Enabled = True
                Button12.Text = SettingID
            Else
                Button12.Text = "設定なし"
            End If

            If SettingID2 <> "" And SettingPW2 <> "" Then
                Button13.Enabled = True
                Button13.Text = SettingID2
            Else
                Button13.Text = "設定なし"
            End If

            If SettingID3 <> "" And SettingPW3 <> "" Then
                Button14.Enabled = True
                Button14.Text = SettingID3
            Else
                Button14.Text = "設定なし"
            End If

            Close_flug = True
            dt.Rows.Clear()
            MessageBox.Show("ID・PWは正しいでしょうか？", "エラーが発生しました", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds output from the grid's rows as tab-separated text. Each cell is followed by a tab
    ''' and each row is ended by CR LF.
    ''' </summary>
    Private Sub List_save()
        output = String.Empty
        For Each r As DataGridViewRow In Me.DataGridView1.Rows
            For Each c As DataGridViewCell In r.Cells
                output += c.Value & vbTab
            Next
            output += vbCrLf
        Next
    End Sub

    ''' <summary>
    ''' Clears the row filter so all of dt shows, sets the shown count to dt's row count, and
    ''' empties the search box.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim dv As DataView = dt.DefaultView
        dv.RowFilter = ""
        Label4.Text = "表示商品数： " + dt.Rows.Count.ToString + "商品"

        TextBox2.Clear()

    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter from the search text and the time unit. Single quotes are
    ''' doubled so the text can sit inside a quoted literal. An empty search becomes *, so LIKE '**'
    ''' matches every value.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim str As String
        Dim timeUnit As String
        Dim dv As DataView

        If TextBox2.Text = "" Then
            str = "*"
        Else
            str = TextBox2.Text.Replace("'", "''")
        End If
        timeUnit = ComboBox1.Text.Replace("'", "''")


        dv = dt.DefaultView

        ' RadioButton1 means starts with, RadioButton2 means contains, and anything else means
        ' ends with. Unless the combo shows なし, Column5 must also contain the chosen unit. For
        ' example, 日 keeps only rows whose Column5 text contains 日.
        If ComboBox1.Text = "なし" Then
            If RadioButton1.Checked = True Then
                dv.RowFilter = "Column4 LIKE '" + str + "*'"
            ElseIf RadioButton2.Checked = True Then
                dv.RowFilter = "Column4 LIKE '*" + str + "*'"
            Else
                dv.RowFilter = "Column4 LIKE '*" + str + "'"
            End If
        Else
            If RadioButton1.Checked = True Then
                dv.RowFilter = "Column4 LIKE '" + str + "*'" + " And Column5 LIKE '*" + timeUnit + "*'"
            ElseIf RadioButton2.Checked = True Then
                dv.RowFilter = "Column4 LIKE '*" + str + "*'" + " And Column5 LIKE '*" + timeUnit + "*'"
            Else
                dv.RowFilter = "Column4 LIKE '*" + str + "'" + " And Column5 LIKE '*" + timeUnit + "*'"
            End If

        End If


        ' Appends a condition that drops rows whose Column8 is '-'.
        If CheckBox1.Checked = True Then
            dv.RowFilter = dv.RowFilter + " And Column8 <> '-'"
        End If

        ' Counts the grid rows after filtering, whereas Button2_Click counts all of dt.
        Label4.Text = "表示商品数： " + DataGridView1.RowCount.ToString + "商品"

    End Sub

    ''' <summary>
    ''' Mirrors DataGridView1's designer columns and rows into dt. Every column becomes a String
    ''' column except the one named Column6, which becomes Boolean. Cells are copied by position,
    ''' and an empty cell in the first column is stored as False so the check column starts
    ''' unchecked. Must run before Form1_Shown clears the grid's columns.
    ''' </summary>
    Private Sub GetDataTable()

        dt.Columns.Clear()
        For Each column As DataGridViewColumn In DataGridView1.Columns
            If column.Name = "Column6" Then
                dt.Columns.Add(column.Name, GetType(System.Boolean))
            Else
                dt.Columns.Add(column.Name, GetType(System.String))

            End If
        Next

        ' i is the dt row being filled and j the column within it; j is reset for every grid row.
        Dim i As Integer = 0
        Dim j As Integer = 0
        For Each r As DataGridViewRow In DataGridView1.Rows

            dt.Rows.Add()
            For Each c As DataGridViewCell In r.Cells
                If j = 0 And c.Value = Nothing Then
                    dt.Rows(i).Item(j) = False
                Else
                    dt.Rows(i).Item(j) = c.Value
                End If
                j = j + 1

            Next
            j = 0
            i = i + 1
        Next

    End Sub

    Private Sub TextBox2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        ' Enter in the search box runs the same filter as Button3.
        If e.KeyCode = Keys.Enter Then
            Button3_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Asks twice before anything runs; No at either prompt leaves everything untouched. Then, for
    ''' each checked row in dt order, it opens that item's close page, built from the host prefix in
    ''' position 3 and the ID in position 2. It clicks the first element named confirm, waits,
    ''' unchecks the row and counts it. cnt counts only finished items, so after an error the
    ''' message shows how many closed before it.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim cnt As Integer = 0

        Dim result As System.Windows.Forms.DialogResult = MessageBox.Show("選択された出品を早期終了してよいですか？", "選択された出品を早期終了してよいですか？", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If result = Windows.Forms.DialogResult.No Then

            Exit Sub
        End If

        result = MessageBox.Show("本当に早期終了してよいですか？", "選択された出品を早期終了してよいですか？", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If result = Windows.Forms.DialogResult.No Then

            Exit Sub
        End If

        Enabled_False()

        TextBox1.Text = ""


        TextBox1.Text = TextBox1.Text + vbCrLf + "早期終了処理中"

        Dim ie = CreateObject("InternetExplorer.application")

        Try
            Dim i, n As Integer

            For i = 0 To Interbal
                System.Windows.Forms.Application.DoEvents()
            Next

            For n = 0 To dt.Rows.Count - 1

                ' DBNull in the check column means unchecked; only True is acted on.
                If IsDBNull(dt.Rows(n)(0)) = True Then
                ElseIf dt.Rows(n)(0) = True Then
                    ie.Navigate("http://" + dt.Rows(n)(3) + ".auctions.yahoo.co.jp/jp/show/closeauction?aID=" + dt.Rows(n)(2))

                    Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                        System.Windows.Forms.Application.DoEvents()
                    Loop

                    ' Submits the close. The page must still have an element named confirm,
                    ' otherwise indexing it throws and the catch below ends the whole run.
                    ie.Document.getElementsByName("confirm")(0).Click()

                    For i = 0 To Interbal
                        System.Windows.Forms.Application.DoEvents()
                    Next

                    Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                        System.Windows.Forms.Application.DoEvents()
                    Loop

                    TextBox1.Text = TextBox1.Text + "・"

                    dt.Rows(n)(0) = False

                    cnt += 1
                End If

                ' Stops after the first row whose position 1 is empty, which marks the end of the
                ' scraped items.
                If dt.Rows(n)(1) = "" Then

                    Exit For
                End If

            Next

            TextBox1.Text = TextBox1.Text + "終了　" + cnt.ToString + " 商品　"

            ie.Quit()
            Enabled_True()
        Catch ex As Exception
            TextBox1.Text = TextBox1.Text + "エラーが発生しました！！　" + cnt.ToString + " 商品の処理が成功しました　"
            ie.Quit()
            Enabled_True()

        End Try

    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        ' Opens Dialog as a non-modal window owned by this form and returns at once.
        Dim myDialog As New Dialog
        myDialog.Owner = Me
        myDialog.Show()


    End Sub

    ''' <summary>
    ''' For each checked row, sets the featured option with DialogString as the amount. It ticks
    ''' tos, fills dpd, submits, and then clicks the first submit element of the confirmation step.
    ''' A failure at that confirmation step counts the row in cnt3 and leaves it checked; success
    ''' counts it in cnt2 and unchecks it. The summary goes to TextBox1 and, in SolnoriaMode, out by
    ''' mail.
    ''' </summary>
    Friend Sub Chumoku()

        ' The result text starts with the current time of day, followed by a completion line.
        Dim txtResult As String = TimeOfDay & vbCrLf & vbCrLf & "注目処理が終了しました。" & vbCrLf & vbCrLf

        Dim n, cnt2, cnt3, i As Integer
        Dim item As String = Nothing
        cnt2 = 0
        cnt3 = 0

        ' A missing or non-numeric amount ends the method before any control is disabled or any
        ' browser is started.
        If DialogString = "" Or Not IsNumeric(DialogString) Then
            Exit Sub
        End If

        Enabled_False()

        TextBox1.Text = ""
        TextBox1.Text = TextBox1.Text + vbCrLf + "注目処理中"

        Dim ie = CreateObject("InternetExplorer.application")

        Try
            ' Initial pause of 1500000 DoEvents passes before the first navigation.
            For i = 0 To 1500000
                System.Windows.Forms.Application.DoEvents()
            Next

            For n = 0 To dt.Rows.Count - 1

                If IsDBNull(dt.Rows(n)(0)) = True Then
                ElseIf dt.Rows(n)(0) = True Then

                    ' With SolnoriaMode and CheckBox20 both set, opens the hot-auction entry page
                    ' and clicks its submit element twice, pausing and waiting for the load after
                    ' each click. Any error in this step is ignored so the featured step still
                    ' runs.
                    If SolnoriaMode = True And CheckBox20.Checked = True Then

                        ie.Navigate("http://list1.auctions.yahoo.co.jp/jp/show/sthotauc_entry?aID=" + dt.Rows(n)(2))

                        Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                            System.Windows.Forms.Application.DoEvents()
                        Loop

                        Try

                            ie.Document.all("submit").Click()

                            For i = 0 To 1500000
                                System.Windows.Forms.Application.DoEvents()
                            Next

                            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                                System.Windows.Forms.Application.DoEvents()
                            Loop

                            ie.Document.all("submit").Click()

                            For i = 0 To 1500000
                                System.Windows.Forms.Application.DoEvents()
                            Next

                            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                                System.Windows.Forms.Application.DoEvents()
                            Loop

                        Catch ex2 As Exception

                        End Try

                    End If

                    ' The edit host is position 3 with page replaced by edit, so page5 becomes
                    ' edit5.
                    ie.Navigate("http://" + Replace(dt.Rows(n)(3), "page", "edit") + ".auctions.yahoo.co.jp/jp/config/featured?aID=" + dt.Rows(n)(2))

                    Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                        System.Windows.Forms.Application.DoEvents()
                    Loop

                    ' item gains one letter after each form step and is printed by the outer
                    ' catch. It shows which step was reached when an exception escaped this part.
                    item = "Lt"
                    ie.Document.getElementsByName("tos")(0).Checked = True
                    item = item & "d"
                    ie.Document.getElementsByName("dpd")(0).Value = DialogString
                    item = item & "s"


                    ie.Document.all("submit").Click()

                    For i = 0 To Interbal
                        System.Windows.Forms.Application.DoEvents()
                    Next

                    Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                        System.Windows.Forms.Application.DoEvents()
                    Loop

                    ' Only this confirmation step is caught per row. A failure here is counted as
                    ' an amount error, and the loop goes on to the next row.
                    Try


                        ie.Document.all("submit")(0).Click()

                        For i = 0 To Interbal
                            System.Windows.Forms.Application.DoEvents()
                        Next

                        Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                            System.Windows.Forms.Application.DoEvents()
                        Loop


                        cnt2 += 1
                        dt.Rows(n)(0) = False

                        TextBox1.Text = TextBox1.Text + "・"

                    Catch ex As Exception
                        TextBox1.Text = TextBox1.Text + "e"
                        cnt3 += 1
                    End Try
                End If

                ' Same end-of-data test as the other row loops.
                If dt.Rows(n)(1) = "" Then

                    Exit For
                End If
            Next

            ' Reports cnt3 failures out of cnt2 + cnt3 rows handled. For example, 2 failures and 8
            ' successes print 2 / 10.
            TextBox1.Text = TextBox1.Text + "終了　金額エラー数 " + cnt3.ToString + " 商品 / " + (cnt2 + cnt3).ToString + " 処理商品中　"

            txtResult = txtResult + "金額エラー数 " + cnt3.ToString + " 商品 / " + (cnt2 + cnt3).ToString + " 処理商品中　"

            ie.Quit()
            Enabled_True()

        Catch ex As Exception
            TextBox1.Text = TextBox1.Text + "エラーが発生しました　金額エラー数 " + cnt3.ToString + " 商品 / " + (cnt2 + cnt3).ToString + " 処理商品中　" + item

            txtResult = txtResult + "エラーが発生しました　金額エラー数 " + cnt3.ToString + " 商品 / " + (cnt2 + cnt3).ToString + " 処理商品中　"

            ie.Quit()
            Enabled_True()

        End Try


        ' Only in SolnoriaMode and with a non-empty SettingMail. txtResult is sent over SMTP on
        ' port 587 with SSL, using the SmtpUser and SmtpPassword app settings as credentials. A
        ' second copy goes to a fixed address unless the recipient already is that address. Send
        ' errors are not caught here.
        If SolnoriaMode = True Then
            Dim from As String = "sender@mail.example"
            Dim toAddress As String = SettingMail
            If toAddress = "" Then

                Exit Sub
            End If
            Dim subject As String = "注目終了"
            Dim body As String = txtResult

            Dim smtp As System.Net.Mail.SmtpClient = New SmtpClient

            smtp.Host = "smtp.mail.example"
            smtp.Credentials = New System.Net.NetworkCredential(System.Configuration.ConfigurationManager.AppSettings("SmtpUser"), System.Configuration.ConfigurationManager.AppSettings("SmtpPassword"))
            smtp.EnableSsl = True
            smtp.Port = 587

            smtp.Send(from, toAddress, subject, body)

            If toAddress = "copy@mail.example" Or SolnoriaMode = False Then

            Else
                smtp.Send(from, "copy@mail.example", subject, body)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Logs in to a POP3 server and leaves, as the POP-before-SMTP step. Each reply must begin with
    ''' +OK (IndexOf = 0); otherwise it throws a message naming the failed step, which is greeting,
    ''' USER, PASS or STAT. The QUIT reply is read but not checked. Finally closes the stream and
    ''' the client whether or not a step failed, and the exception still reaches the caller.
    ''' </summary>
    Public Sub PopBeforeSmtp(serv As String, port As Integer, user As String, pass As String)
        Dim stm As NetworkStream = Nothing
        Dim tcp As TcpClient = Nothing
        Try
            tcp = New TcpClient()
            tcp.Connect(serv, port)
            stm = tcp.GetStream()


            Dim res As String = ""
            ' An empty request sends nothing and only reads the server's greeting.
            res = WriteAndRead(stm, "")
            If res.IndexOf("+OK") <> 0 Then
                Throw New Exception("POPサーバー接続エラー")
            End If

            res = WriteAndRead(stm, "USER " + user + vbCrLf)
            If res.IndexOf("+OK") <> 0 Then
                Throw New Exception("ユーザIDエラー")
            End If

            res = WriteAndRead(stm, "PASS " + pass + vbCrLf)
            If res.IndexOf("+OK") <> 0 Then
                Throw New Exception("パスワードエラー")
            End If

            res = WriteAndRead(stm, "STAT" & vbCrLf)
            If res.IndexOf("+OK") <> 0 Then
                Throw New Exception("STATエラー")
            End If

            res = WriteAndRead(stm, "QUIT" & vbCrLf)

        Catch ex As System.Exception
            Throw ex
        Finally

            If Not stm Is Nothing Then
                stm.Close()
                stm.Dispose()
            End If

            If Not tcp Is Nothing Then
                tcp.Close()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Writes req as ASCII when it is non-empty, then waits up to 300 × 10 ms, about 3 seconds, for
    ''' data to arrive. It then reads whatever is available into one string. If nothing arrives, the
    ''' result is "", which PopBeforeSmtp treats as a failure because it does not start with +OK.
    ''' </summary>
    Private Function WriteAndRead(stm As NetworkStream, req As String) As String

        If (req <> "") Then

            Dim reqData() As Byte = System.Text.Encoding.ASCII.GetBytes(req)
            stm.Write(reqData, 0, reqData.Length)

        End If

        For i As Integer = 1 To 300
            If stm.DataAvailable Then
                Exit For
            End If
            Thread.Sleep(10)
        Next

        Dim res As String = ""
        ' Reads go into this buffer, and after each read it is shrunk to the received length so
        ' GetString decodes only the bytes that arrived.
        Dim resData(1023) As Byte
        While stm.DataAvailable

            Dim len As Integer = stm.Read(resData, 0, resData.Length)
            If len > 0 Then
                ReDim Preserve resData(len - 1)
                res = res & System.Text.Encoding.ASCII.GetString(resData)
            End If

        End While

        Return res

    End Function

    Private Sub TextBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.Click
        ' Selects the whole page number on click so that typing replaces it.
        TextBox3.SelectAll()
    End Sub

    Private Sub TextBox4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.Click
        TextBox4.SelectAll()
    End Sub

    ''' <summary>
    ''' Counts the checked rows in dt, then adjusts the count for a click on column 0. A DBNull or
    ''' False cell counts +1 and a True cell −1, because the grid has not yet committed the new
    ''' checkbox value when this event runs. Errors while reading the cell are ignored.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        Dim listcnt As Integer = 0


        Dim n As Integer

        For n = 0 To dt.Rows.Count - 1

            If IsDBNull(dt.Rows(n)(0)) = True Then
            ElseIf dt.Rows(n)(0) = True Then
                listcnt += 1
            End If

            If dt.Rows(n)(1) = "" Then

                Exit For
            End If
        Next


        Try
            If e.ColumnIndex = 0 Then
                If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value = True Then
                    listcnt += 1
                Else
                    If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True Then
                        listcnt -= 1
                    Else
                        listcnt += 1
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        Label5.Text = "チェック商品数： " + listcnt.ToString + "商品"

        ' Enter commits the checkbox edit and moves down a row, and Up moves back, so the new
        ' value reaches dt.
        If e.ColumnIndex = 0 Then
            SendKeys.Send("{ENTER}")
            SendKeys.Send("{UP}")
        End If

    End Sub

    ''' <summary>
    ''' Checks every row the grid currently shows, so rows hidden by the filter are untouched. Then
    ''' it recounts the checked rows in dt up to the end marker.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        For Each row As DataGridViewRow In Me.DataGridView1.Rows
            row.Cells(0).Value = True
        Next
        Dim cnt As Integer = 0
        Dim n As Integer

        For n = 0 To dt.Rows.Count - 1

            If IsDBNull(dt.Rows(n)(0)) = True Then
            ElseIf dt.Rows(n)(0) = True Then
                cnt += 1
            End If

            If dt.Rows(n)(1) = "" Then

                Exit For
            End If
        Next

        Label5.Text = "チェック商品数： " + cnt.ToString + "商品"

    End Sub

    ''' <summary>
    ''' Unchecks every row the grid currently shows, then recounts the checked rows in dt up to the
    ''' end marker.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim cnt As Integer
        For Each row As DataGridViewRow In Me.DataGridView1.Rows
            row.Cells(0).Value = False
        Next

        Dim n As Integer
        cnt = 0

        For n = 0 To dt.Rows.Count - 1


            If IsDBNull(dt.Rows(n)(0)) = True Then
            ElseIf dt.Rows(n)(0) = True Then
                cnt += 1
            End If


            If dt.Rows(n)(1) = "" Then

                Exit For
            End If
        Next

        Label5.Text = "チェック商品数： " + cnt.ToString + "商品"
    End Sub

    ''' <summary>
    ''' Checks only the selected grid rows, then recounts the checked rows in dt.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim cnt As Integer
        For Each r As DataGridViewRow In DataGridView1.SelectedRows
            r.Cells(0).Value = True
        Next

        cnt = 0
        Dim n As Integer

        For n = 0 To Me.dt.Rows.Count - 1
            If IsDBNull(dt.Rows(n)(0)) = True Then
            ElseIf dt.Rows(n)(0) = True Then
                cnt += 1
            End If

            If dt.Rows(n)(1) = "" Then

                Exit For
            End If
        Next

        Label5.Text = "チェック商品数： " + cnt.ToString + "商品"
    End Sub

    Private Sub TextBox3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyDown
        ' Enter in a page-range box starts the same scrape as Button1.
        If e.KeyCode = Keys.Enter Then
            Button1_Click(sender, e)
        End If

    End Sub

    Private Sub TextBox4_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox4.KeyDown
        If e.KeyCode = Keys.Enter Then
            Button1_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the checked rows from dt. After each delete, n steps back and t steps down, so the
    ''' row that moved into position n is examined next and the upper bound tracks the shrinking
    ''' table.
    ''' </summary>
    Private Sub Check_Delete()
        Dim n As Integer
        Dim t As Integer

        t = dt.Rows.Count - 1

        For n = 0 To t

            If IsDBNull(dt.Rows(n)(0)) = True Then
            ElseIf dt.Rows(n)(0) = True Then

                dt.Rows(n).Delete()
                n -= 1
                t -= 1

            End If
            If n >= t Then
                Exit For
            End If
        Next


    End Sub

    ''' <summary>
    ''' Restores the controls that Enabled_False disabled. Button9 and Button10 stay off in
    ''' SeigenMode, and each account button comes back only if both its ID and password are set.
    ''' Ends by allowing the form to close again.
    ''' </summary>
    Private Sub Enabled_True()
        Button1.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
        Button4.Enabled = True
        Button5.Enabled = True
        Button6.Enabled = True
        Button7.Enabled = True
        Button8.Enabled = True

        If SeigenMode = False Then
            Button9.Enabled = True
            Button10.Enabled = True
        End If

        TextBox2.Enabled = True
        DataGridView1.Enabled = True
        ComboBox1.Enabled = True
        RadioButton1.Enabled = True
        RadioButton2.Enabled = True
        RadioButton3.Enabled = True
        CheckBox1.Enabled = True

        If SettingID <> "" And SettingPW <> "" Then
            Button12.Enabled = True
        End If

        If SettingID2 <> "" And SettingPW2 <> "" Then
            Button13.Enabled = True
        End If

        If SettingID3 <> "" And SettingPW3 <> "" Then
            Button14.Enabled = True
        End If

        Close_flug = True

    End Sub
    ''' <summary>
    ''' Disables every control that could start another job or change dt. While a job pumps
    ''' DoEvents, clicks are still processed and could otherwise start a second job mid-run. Also
    ''' blocks closing through Close_flug.
    ''' </summary>
    Private Sub Enabled_False()
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button7.Enabled = False
        Button8.Enabled = False
        Button9.Enabled = False
        Button10.Enabled = False

        TextBox2.Enabled = False
        DataGridView1.Enabled = False
        ComboBox1.Enabled = False
        RadioButton1.Enabled = False
        RadioButton2.Enabled = False
        RadioButton3.Enabled = False
        Button12.Enabled = False
        Button13.Enabled = False
        Button14.Enabled = False
        CheckBox1.Enabled = False
        Close_flug = False
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        ' Hides this form rather than closing it, so dt and the settings stay in memory while the
        ' child form is in use.
        Me.Visible = False

        Saisyuppin.Visible = True
        Saisyuppin.WindowState = FormWindowState.Normal
        Saisyuppin.Activate()

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Same pattern as Button9, for the Syuppin form.
        Me.Visible = False

        Syuppin.Visible = True
        Syuppin.WindowState = FormWindowState.Normal
        Syuppin.Activate()

    End Sub

    Public Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        ' Opens a new StDialog on every click, owned by this form and non-modal.
        Dim StDialog As New StDialog
        StDialog.Owner = Me
        StDialog.Show()

    End Sub

    ''' <summary>
    ''' Switches the browser to the first account. It logs out, opens the vendor page unless
    ''' SolnoriaMode, opens the login page, fills login and passwd, submits login_form and waits for
    ''' the load. Later jobs open their own browser instances and go straight to account pages
    ''' without logging in. On error, dt is also emptied.
    ''' </summary>
    Public Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click

        TextBox1.Text = SettingID + " でログイン処理中・"

        Dim soeji As String

        Dim ie = CreateObject("InternetExplorer.application")
        Try

            'ログアウト処理
            ie.Navigate("http://login.yahoo.co.jp/config/login?logout=1")
            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                System.Windows.Forms.Application.DoEvents()
            Loop

            If SolnoriaMode = False Then
                ie.Navigate("http://www.vendor.example/auction/test/")

                Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                    System.Windows.Forms.Application.DoEvents()
                Loop
            End If

            TextBox1.Text = TextBox1.Text + "ログアウト・"

            'ログイン
            ie.Navigate("http://login.yahoo.co.jp/config/login")

            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                System.Windows.Forms.Application.DoEvents()
            Loop

            TextBox1.Text = TextBox1.Text + "ログイン・"

            ' soeji is set only once the login page has loaded, so an error before this point
            ' prints nothing after the message.
            soeji = "L"

            ' Relies on the login page having fields named login and passwd and a form named
            ' login_form; if any is missing, the catch runs.
            ie.Document.getElementsByName("login")(0).Value = SettingID
            ie.Document.getElementsByName("passwd")(0).Value = SettingPW
            ie.Document.getElementsByName("login_form")(0).submit()

            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                System.Windows.Forms.Application.DoEvents()
            Loop

            TextBox1.Text = TextBox1.Text + "ログイン完了" + System.Environment.NewLine

            ie.Quit()

        Catch ex As Exception
            TextBox1.Text = TextBox1.Text + "　エラーが発生しました！　" + soeji + System.Environment.NewLine
            ie.Quit()
            Button1.Enabled = True

            If SettingID <> "" And SettingPW <> "" Then
                Button12.Enabled = True
            End If

            If SettingID2 <> "" And SettingPW2 <> "" Then
                Button13.Enabled = True
            End If

            If SettingID3 <> "" And SettingPW3 <> "" Then
                Button14.Enabled = True
            End If

            Close_flug = True
            dt.Rows.Clear()
            MessageBox.Show("ID・PWは正しいでしょうか？", "エラーが発生しました", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End Try


    End Sub

    Public Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click

        ' Same sequence as Button12_Click, using the second account pair.
        TextBox1.Text = SettingID2 + " でログイン処理中・"

        Dim soeji As String

        Dim ie = CreateObject("InternetExplorer.application")
        Try

            'ログアウト処理
            ie.Navigate("http://login.yahoo.co.jp/config/login?logout=1")
            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                System.Windows.Forms.Application.DoEvents()
            Loop

            If SolnoriaMode = False Then
                ie.Navigate("http://www.vendor.example/auction/test/")

                Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                    System.Windows.Forms.Application.DoEvents()
                Loop
            End If

            TextBox1.Text = TextBox1.Text + "ログアウト・"

            'ログイン
            ie.Navigate("http://login.yahoo.co.jp/config/login")

            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                System.Windows.Forms.Application.DoEvents()
            Loop

            TextBox1.Text = TextBox1.Text + "ログイン・"

            soeji = "L"

            ie.Document.getElementsByName("login")(0).Value = SettingID2
            ie.Document.getElementsByName("passwd")(0).Value = SettingPW2
            ie.Document.getElementsByName("login_form")(0).submit()

            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                System.Windows.Forms.Application.DoEvents()
            Loop

            TextBox1.Text = TextBox1.Text + "ログイン完了" + System.Environment.NewLine

            ie.Quit()

        Catch ex As Exception
            TextBox1.Text = TextBox1.Text + "　エラーが発生しました！　" + soeji + System.Environment.NewLine
            ie.Quit()
            Button1.Enabled = True

            If SettingID <> "" And SettingPW <> "" Then
                Button12.Enabled = True
            End If

            If SettingID2 <> "" And SettingPW2 <> "" Then
                Button13.Enabled = True
            End If

            If SettingID3 <> "" And SettingPW3 <> "" Then
                Button14.Enabled = True
            End If

            Close_flug = True
            dt.Rows.Clear()
            MessageBox.Show("ID・PWは正しいでしょうか？", "エラーが発生しました", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End Try

    End Sub

    Public Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click

        ' Same sequence as Button12_Click, using the third account pair.
        TextBox1.Text = SettingID3 + " でログイン処理中・"

        Dim soeji As String

        Dim ie = CreateObject("InternetExplorer.application")
        Try

            'ログアウト処理
            ie.Navigate("http://login.yahoo.co.jp/config/login?logout=1")
            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                System.Windows.Forms.Application.DoEvents()
            Loop

            If SolnoriaMode = False Then
                ie.Navigate("http://www.vendor.example/auction/test/")

                Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                    System.Windows.Forms.Application.DoEvents()
                Loop
            End If

            TextBox1.Text = TextBox1.Text + "ログアウト・"

            'ログイン
            ie.Navigate("http://login.yahoo.co.jp/config/login")

            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                System.Windows.Forms.Application.DoEvents()
            Loop

            TextBox1.Text = TextBox1.Text + "ログイン・"

            soeji = "L"

            ie.Document.getElementsByName("login")(0).Value = SettingID3
            ie.Document.getElementsByName("passwd")(0).Value = SettingPW3
            ie.Document.getElementsByName("login_form")(0).submit()

            Do While ((ie.ReadyState <> 4) Or (ie.Busy = True))
                System.Windows.Forms.Application.DoEvents()
            Loop

            TextBox1.Text = TextBox1.Text + "ログイン完了" + System.Environment.NewLine

            ie.Quit()

        Catch ex As Exception
            TextBox1.Text = TextBox1.Text + "　エラーが発生しました！　" + soeji + System.Environment.NewLine
            ie.Quit()
            Button1.Enabled = True

            If SettingID <> "" And SettingPW <> "" Then
                Button12.Enabled = True
            End If

            If SettingID2 <> "" And SettingPW2 <> "" Then
                Button13.Enabled = True
            End If

            If SettingID3 <> "" And SettingPW3 <> "" Then
                Button14.Enabled = True
            End If

            Close_flug = True
            dt.Rows.Clear()
            MessageBox.Show("ID・PWは正しいでしょうか？", "エラーが発生しました", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End Try

    End Sub

#Region "設定ファイル"

    ''' <summary>
    ''' 設定ファイルを管理するクラス
    ''' </summary>
    <Serializable()> _
    Public Class Settings
        'バージョン1からのプロパティ
        Private _ID As String
        ''' <summary>
        ''' Holds the password as CrypticClass Base64 ciphertext, because Form1_Shown passes it
        ''' through Decrypt. The ID fields are stored as plain text.
        ''' </summary>
        Private _PW As String

        Private _ID2 As String
        Private _PW2 As String

        Private _ID3 As String
        Private _PW3 As String

        Private _mail As String
        ''' <summary>
        ''' The mail ID and the code are sent to the access check in Button1_Click, and mail is the
        ''' recipient of Chumoku's result mail.
        ''' </summary>
        Private _MailID As String
        Private _Code As String

        ''' <summary>
        ''' Kept as strings. A new instance sets them to "", while the fallback in Form1_Shown sets
        ''' them to "0".
        ''' </summary>
        Private _SinWait1 As String
        Private _SinWait2 As String


        ''[NonSerialized()]属性を与えて、設定を保存しないようにする
        <NonSerialized()> _
        Private Shared _instance As Settings
        '/バージョン1からのプロパティ

        Public Sub New()
            'バージョン1からのプロパティ
            _ID = ""
            ' Every field starts as "" rather than Nothing, so a fresh instance passes the
            ' empty-string tests in Form1 as not configured.
            _PW = ""

            _ID2 = ""
            _PW2 = ""

            _ID3 = ""
            _PW3 = ""

            _mail = ""
            _MailID = ""
            _Code = ""

            _SinWait1 = ""
            _SinWait2 = ""
            '/バージョン1からのプロパティ
        End Sub

        'バージョン1からのプロパティ
        Public Property ID() As String
            Get
                Return _ID
            End Get
            Set(value As String)
                _ID = value
            End Set
        End Property
        Public Property PW() As String
            Get
                Return _PW
            End Get
            Set(value As String)
                _PW = value
            End Set
        End Property

        Public Property ID2() As String
            Get
                Return _ID2
            End Get
            Set(value As String)
                _ID2 = value
            End Set
        End Property
        Public Property PW2() As String
            Get
                Return _PW2
            End Get
            Set(value As String)
                _PW2 = value
            End Set
        End Property

        Public Property ID3() As String
            Get
                Return _ID3
            End Get
            Set(value As String)
                _ID3 = value
            End Set
        End Property
        Public Property PW3() As String
            Get
                Return _PW3
            End Get
            Set(value As String)
                _PW3 = value
            End Set
        End Property

        Public Property mail() As String
            Get
                Return _mail
            End Get
            Set(value As String)
                _mail = value
            End Set
        End Property
        Public Property MailID() As String
            Get
                Return _MailID
            End Get
            Set(value As String)
                _MailID = value
            End Set
        End Property
        Public Property Code() As String
            Get
                Return _Code
            End Get
            Set(value As String)
                _Code = value
            End Set
        End Property

        Public Property SinWait1() As String
            Get
                Return _SinWait1
            End Get
            Set(value As String)
                _SinWait1 = value
            End Set
        End Property
        Public Property SinWait2() As String
            Get
                Return _SinWait2
            End Get
            Set(value As String)
                _SinWait2 = value
            End Set
        End Property
        '/バージョン1からのプロパティ


        <Xml.Serialization.XmlIgnore()> _
        Public Shared Property Instance() As Settings
            Get
                ' Creates a default instance on first read. The loaders replace it by assigning
                ' the deserialized object, and the savers write whatever it holds at that moment.
                If _instance Is Nothing Then _
                    _instance = New Settings
                Return _instance
            End Get
            Set(ByVal Value As Settings)
                _instance = Value
            End Set
        End Property

        ''' <summary>
        ''' アプリケーション設定をXML形式でファイルから読み込む
        ''' </summary>
        Public Shared Sub LoadFromXmlFile()
            ' FileMode.Open throws when the file is absent, and the exception reaches the caller.
            Dim settingPath As String = GetSettingPath()
            Using fs As New IO.FileStream( _
                settingPath, IO.FileMode.Open, IO.FileAccess.Read)
                Dim xs As New Xml.Serialization.XmlSerializer( _
                    GetType(Settings))
                Instance = DirectCast(xs.Deserialize(fs), Settings)
            End Using
        End Sub

        ''' <summary>
        ''' アプリケーション設定をXML形式でファイルに保存する
        ''' </summary>
        Public Shared Sub SaveToXmlFile()
            Dim settingPath As String = GetSettingPath()
            ' FileMode.Create truncates an existing file or creates a new one.
            Dim fs As New IO.FileStream( _
                settingPath, IO.FileMode.Create, IO.FileAccess.Write)
            Dim xs As New Xml.Serialization.XmlSerializer( _
                GetType(Settings))
            xs.Serialize(fs, Instance)
            fs.Close()
        End Sub

        ''' <summary>
        ''' アプリケーション設定をバイナリ形式でファイルから読み込む
        ''' </summary>
        Public Shared Sub LoadFromBinaryFile()
            ' Uses the same path as the XML pair, so the binary and XML formats share one file.
            ' The binder accepts only the Settings type, and anything else throws
            ' SerializationException. Form1_Shown handles that like a missing file.
            Dim settingPath As String = GetSettingPath()
            Using fs As New IO.FileStream( _
                settingPath, IO.FileMode.Open, IO.FileAccess.Read)
                Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
                bf.Binder = New SettingsBinder
                Instance = DirectCast(bf.Deserialize(fs), Settings)
            End Using
        End Sub

        ''' <summary>
        ''' アプリケーション設定をバイナリ形式でファイルに保存する
        ''' </summary>
        Public Shared Sub SaveToBinaryFile()
            ' Writes Instance to data.config, replacing any previous contents.
            Dim settingPath As String = GetSettingPath()
            Dim fs As New IO.FileStream( _
                settingPath, IO.FileMode.Create, IO.FileAccess.Write)
            Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            bf.Serialize(fs, Instance)
            fs.Close()
        End Sub

        ''' <summary>
        ''' アプリケーション設定をレジストリから読み込む
        ''' </summary>
        Public Shared Sub LoadFromRegistry()
            ' Reads the unnamed default value of the settings key as a byte array and deserializes
            ' it with the same binder.
            Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            bf.Binder = New SettingsBinder
            Dim regkey As Microsoft.Win32.RegistryKey = GetSettingRegistry()

            'レジストリに保存されたデータは、バイト配列として取得される
            Dim b() As Byte = CType(regkey.GetValue(""), Byte())
            Dim ms As New IO.MemoryStream(b, False)
            Instance = DirectCast(bf.Deserialize(ms), Settings)
            ms.Close()
            regkey.Close()
        End Sub

        ''' <summary>
        ''' アプリケーション設定をレジストリに書き込む
        ''' </summary>
        Public Shared Sub SaveToRegistry()
            '書き込むデータを、MemoryStreamにシリアル化する
            Dim ms As New IO.MemoryStream
            ' Serializes to memory first; ToArray returns only the bytes written, which are stored
            ' as the key's default value.
            Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            bf.Serialize(ms, Instance)

            '書き込むレジストリキーを開く
            Dim regkey As Microsoft.Win32.RegistryKey = GetSettingRegistry()
            'レジストリにバイト配列を書き込む
            regkey.SetValue("", ms.ToArray())
            ms.Close()
            regkey.Close()
        End Sub

        ''' <summary>
        ''' 設定を保存するパスを取得する
        ''' </summary>
        Private Shared Function GetSettingPath() As String


            ' Builds a path under the user's application-data folder from the company and product
            ' names.
            Dim dataPath As String = Environment.GetFolderPath( _
                Environment.SpecialFolder.ApplicationData)
            Dim settingPath As String = Path.Combine(dataPath, _
            String.Concat(Application.CompanyName, "\", _
                Application.ProductName, "\", _
                Application.ProductName, ".config"))

            ' The returned path is data.config in the folder of the executing assembly.
            settingPath = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\data.config"

            Return settingPath
        End Function

        ''' <summary>
        ''' 設定を保存するレジストリキーを取得する
        ''' </summary>
        Private Shared Function GetSettingRegistry() As Microsoft.Win32.RegistryKey
            ' CreateSubKey opens the key writable and creates it when missing, so both the load
            ' and the save get a usable key. Callers close it.
            Dim regKey As Microsoft.Win32.RegistryKey
            'HKCU\Software\にある
            '「会社名\製品名」というキーを開く
            'キーが存在しないときは作成する
            regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey( _
                "Software\" & _
                Application.CompanyName & "\" & _
                Application.ProductName)
            Return regKey
        End Function

        ''' <summary>
        ''' 設定データの読み込みで Settings 型以外を拒否する
        ''' </summary>
        Private NotInheritable Class SettingsBinder
            Inherits Runtime.Serialization.SerializationBinder

            ''' <summary>
            ''' Matches only the full type name of Settings and ignores assemblyName. Every other
            ''' name throws, which stops the stream from building any other type.
            ''' </summary>
            Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
                If typeName = GetType(Settings).FullName Then
                    Return GetType(Settings)
                End If
                Throw New Runtime.Serialization.SerializationException("不正な設定データです。")
            End Function
        End Class

    End Class

    ''' <summary>
    ''' Encrypts and decrypts short strings with RijndaelManaged. Key and IV are kept as
    ''' dash-separated hex text under HKEY_CURRENT_USER at the subkey named by RegistryKey. Encrypt
    ''' creates and stores a pair on first use, but Decrypt never creates one and throws without it.
    ''' Ciphertext is exchanged as Base64.
    ''' </summary>
    Public Class CrypticClass
        ''' <summary>
        ''' Path relative to HKEY_CURRENT_USER that GetKey and SaveKey open.
        ''' </summary>
        Public RegistryKey As String = "" '暗号化のキーを保持するレジストリキー。サブキーが自動的に連結されます。

        '暗号化された文字列を復号化するのに必要なキーを保持する、レジストリキー内の値の名
        Private Const SubkeyKey As String = "Key"
        Private Const SubkeyIV As String = "IV"

        ''' <summary>
        ''' Hex text in BitConverter form, such as 1A-2B for the bytes 0x1A and 0x2B; HexToByte
        ''' turns it back into bytes. The empty string means not yet loaded.
        ''' </summary>
        Private Key As String = ""  '暗号化キー
        Private IV As String = ""  '初期化ベクタ。空文字列に設定されているならば、レジストリから読み込むまではキーを持っていないことが確定します。


        '文字列を暗号化するためのRijndaelManagedオブジェクト
        Private aes As New RijndaelManaged()

        'コンストラクタ
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Empty input returns "" without touching the registry. Otherwise it reads the stored
        ''' pair, and if either half is missing, generates a new key and IV, saves both and reads
        ''' them back so encryption uses what the registry actually returns. Replacing the pair
        ''' makes strings encrypted under an earlier pair undecryptable.
        ''' </summary>
        Public Function Encrypt(ByVal strSrc As String) As String
            '暗号化を行う
            Encrypt = ""

            '初期チェック
            If strSrc = "" Then   '空の文字列を暗号化する場合、暗号化処理は省略し、即座に復帰する（それは空の文字列で返される）
                Exit Function
            End If

            '暗号化キーを読み込む（暗号化する暗号鍵はRegistryKeyの値により管理される）
            GetKey()    'Key, IV変数を設定する

            '暗号化キーまたは初期化ベクタを持っていないならば、これらを生成してレジストリに書き込む
            If Key = "" Or IV = "" Then
                'キーと初期化ベクタを生成する（自動的に生成してしまう）
                aes.GenerateKey()
                aes.GenerateIV()

                'キーと初期化ベクタをHex形式で文字列化
                Key = BitConverter.ToString(aes.Key)
                IV = BitConverter.ToString(aes.IV)

                'キーと初期化ベクタをOSへ保存
                SaveKey()

                'OSへ保存されたキーと初期化ベクタを読み込む
                GetKey()    'Key, IV変数を設定する
            End If

            'もし生成されたキー、またはOSへ保存されたキーがなんらかの理由で取得できなかった場合、エラーとする
            If Key = "" Or IV = "" Then
                ' Reached when the registry read still fails after saving, for example when the
                ' key cannot be opened.
                Throw New ApplicationException("暗号化キーの生成に失敗しました。")
            End If

            Encrypt = EncryptString(strSrc)
        End Function

        ''' <summary>
        ''' Empty input returns "" without touching the registry. Otherwise it needs an existing
        ''' stored pair and never generates one.
        ''' </summary>
        Public Function Decrypt(ByVal strSrc As String) As String
            Decrypt = ""

            '初期チェック
            If strSrc = "" Then
                Exit Function
            End If

            '暗号化キーを読み込む（暗号化する暗号鍵はRegistryKeyの値により管理される）
            GetKey()    'Key, IV変数を設定する

            'もし生成されたキー、またはOSへ保存されたキーがなければエラー
            If Key = "" Or IV = "" Then
                Throw New ApplicationException("暗号化キーが存在しません。")
            End If

            Decrypt = DecryptString(strSrc)
        End Function

        '（ごく普通に、）文字列を暗号化する
        Private Function EncryptString(ByVal str As String) As String
            '初期化
            EncryptString = ""

            '文字列をバイト配列に変換する
            Dim bytedSrc() As Byte = Encoding.UTF8.GetBytes(str)

            'ここのHexToByteプロシージャを利用して、
            '初期化ベクタと暗号化キーをHexデータから実際のバイト配列に変換している。

            '暗号化キーを指定する
            aes.Key = HexToByte(Key)

            '初期化ベクタを指定する
            aes.IV = HexToByte(IV)

            '暗号化する
            Using ms As New IO.MemoryStream()
                ' RijndaelManaged defaults to CBC with PKCS7 padding and 16-byte blocks, so
                ' FlushFinalBlock writes the padded last block before ms is read. For example, 5
                ' bytes of UTF-8 input become one 16-byte block, which is 24 Base64 characters.
                Dim enc As ICryptoTransform = aes.CreateEncryptor()
                Using cs As New CryptoStream(ms, enc, CryptoStreamMode.Write)
                    cs.Write(bytedSrc, 0, bytedSrc.Length)
                    cs.FlushFinalBlock()

                    '暗号化されたデータを文字列に変換
                    Dim bytedEnc() As Byte = ms.ToArray()
                    EncryptString = Convert.ToBase64String(bytedEnc)
                End Using
            End Using
        End Function

        '文字列を復号化する
        Private Function DecryptString(ByVal str As String) As String
            ' Needs the same key and IV that EncryptString used. Text that is not valid Base64
            ' throws FormatException, and a wrong pair or altered text normally fails on the
            ' padding check. The bytes are read back as UTF-8, matching the encoding used to
            ' encrypt.
            DecryptString = ""

            '復号化する
            aes.Key = HexToByte(Key)
            aes.IV = HexToByte(IV)

            'Base64で文字列からバイト配列に戻す
            Dim byteValue() As Byte = Convert.FromBase64String(str)
            Using ms As New IO.MemoryStream(byteValue)
                Dim dec As ICryptoTransform = aes.CreateDecryptor()
                Using cs As New CryptoStream(ms, dec, CryptoStreamMode.Read)
                    Using sr As New IO.StreamReader(cs, Encoding.UTF8)
                        Return sr.ReadToEnd()
                    End Using
                End Using
            End Using
        End Function

        'Hex文字列をバイト配列に変換する
        Private Function HexToByte(ByVal strHex As String) As Byte()
            ' Splits on dashes and parses each part as base 16, so 0A-FF gives the bytes 10 and
            ' 255. The array is sized to the number of parts.
            Dim i As Integer = 0
            Dim bytes() As Byte

            'いったんHex文字列を1バイトの文字列に分解する（デリミタは「-」です。）
            Dim splits() As String = Split(strHex, "-")

            ReDim bytes(UBound(splits))

            For i = 0 To UBound(splits)
                'Hexで表されている、単一（2けたの）文字列を解釈し、Byteタイプに変換する
                bytes(i) = Convert.ToByte(splits(i), 16)
            Next

            Return bytes
        End Function

        '暗号化キー（RegistryKeyにより識別される）をレジストリから読み込む
        Private Sub GetKey()
            ' Opens the key read-only. If the key, the Key value or the IV value is missing, it
            ' returns and leaves Key and IV as they were, which is empty on a new object, and the
            ' callers test for that. Both fields are set only when both values exist.
            Using regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RegistryKey, False)
                If regkey Is Nothing Then
                    Exit Sub
                End If

                '暗号化キー
                Dim regEncKey As String = Nothing
                '初期化ベクタ
                Dim regIV As String = Nothing

                '値が存在するか調べる
                regEncKey = regkey.GetValue(SubkeyKey)
                If regEncKey Is Nothing Then
                    Exit Sub
                End If

                regIV = regkey.GetValue(SubkeyIV)
                If regIV Is Nothing Then
                    Exit Sub
                End If

                '読み込んだ値を返す
                Key = regEncKey
                IV = regIV
            End Using
        End Sub

        '暗号化キー（RegistryKeyにより識別される）をレジストリに書き込む
        Private Sub SaveKey()
            ' CreateSubKey opens the key writable or creates it. Both values are written as
            ' strings in the same hex form that GetKey reads back.
            Using regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegistryKey)
                'キーにサブキーを作成する
                regkey.SetValue(SubkeyKey, Key)
                regkey.SetValue(SubkeyIV, IV)
            End Using
        End Sub

    End Class
#End Region

End Class
