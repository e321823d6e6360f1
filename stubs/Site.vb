' STAND-IN for the auction site, its sign-in pages and the vendor's licence server (servers that
' can't be had here): a small working replacement, not the real sites. Every page is worked out
' from a plain data file, one auction a line, its fields separated by tabs:
'   seller, auction ID, server (page3), title, end time, watch count, bids, featured amount a day, hot flag, ended flag
' An end time written as +N is N minutes from the moment the file is read. The file is DALDEDEX_SITE,
' or site.txt beside this assembly. The sign-in pages sign in any ID; the licence server always refuses.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Public Class Site
    ' The seller signed in, for every browser made after the sign-in while the program runs.
    Public Shared SignedIn As String = ""
    Public Const MinimumFeatured As Integer = 10
    Public Const Seller = 0, AuctionID = 1, Server = 2, Title = 3, EndTime = 4, Watch = 5, Bids = 6, Featured = 7, Hot = 8, Ended = 9

    Public Shared Function DataFile() As String
        Dim name = Environment.GetEnvironmentVariable("DALDEDEX_SITE")
        If String.IsNullOrEmpty(name) Then name = Path.Combine(Path.GetDirectoryName(GetType(Site).Assembly.Location), "site.txt")
        Return name
    End Function

    Public Shared Function Load() As List(Of String())
        Dim list As New List(Of String())
        For Each line In File.ReadAllLines(DataFile(), Encoding.UTF8)
            If line.Trim = "" Then Continue For
            Dim a = line.Split(ControlChars.Tab)
            If a(EndTime).StartsWith("+") Then a(EndTime) = Now.AddMinutes(CDbl(a(EndTime).Substring(1))).ToString("yyyy-MM-dd HH:mm:ss")
            list.Add(a)
        Next
        Return list
    End Function

    Private Shared Sub Save(list As List(Of String()))
        File.WriteAllLines(DataFile(), list.ConvertAll(Function(a) String.Join(vbTab, a)), New UTF8Encoding(False))
    End Sub

    Private Shared Function Running(a As String()) As Boolean
        Return a(Ended) <> "1" And CDate(a(EndTime)) > Now
    End Function

    Friend Shared Function Serve(url As Uri, fields As Dictionary(Of String, String)) As String
        For Each pair In url.Query.TrimStart("?"c).Split("&"c)
            Dim kv = pair.Split({"="c}, 2)
            If kv(0) <> "" And Not fields.ContainsKey(kv(0)) Then fields(kv(0)) = Uri.UnescapeDataString(If(kv.Length > 1, kv(1), ""))
        Next
        Dim f = Function(name As String) If(fields.ContainsKey(name), fields(name), Nothing)
        Select Case url.AbsolutePath
            Case "/auction/register_system/index.php"
                Return "認証できませんでした。<br>メールアドレスと認証コードをご確認ください。"
            Case "/auction/test/"
                Return "<p>test</p>"
            Case "/config/login"
                If f("logout") IsNot Nothing Then SignedIn = "" : Return "<p>ログアウトしました。</p>"
                If f("login") = "" Then Return Page("/config/login", "login_form", "<p>ID：<input type=""text"" name=""login""> パスワード：<input type=""password"" name=""passwd""></p>", "submit", "ログイン")
                ' The passwd field is never read here, so any non-empty login signs in whatever
                ' password comes with it, where a real sign-in page checks the password.
                SignedIn = f("login")
                Return "<p>" & SignedIn & " さん、ようこそ。</p>"
        End Select
        If SignedIn = "" Then Return "<p>ログインしてください。</p>"
        Dim list = Load()
        Dim a = list.Find(Function(x) x(AuctionID) = f("aID") And x(Seller) = SignedIn)
        Dim reason = ""
        Select Case url.AbsolutePath
            Case "/jp/show/mystatus"
                Return Selling(list, CInt(If(f("apg"), If(f("page"), "1"))))
            Case "/jp/show/closeauction"
                If a Is Nothing OrElse Not Running(a) Then Exit Select
                Return Page("/jp/config/closeauction", "close", Hidden("aID", a(AuctionID)) & "<p>「" & a(Title) & "」を早期終了しますか？</p>", "confirm", "終了する")
            Case "/jp/config/closeauction"
                If a Is Nothing OrElse Not Running(a) OrElse f("confirm") Is Nothing Then Exit Select
                a(Ended) = "1"
                Save(list)
                Return "<p>オークションを終了しました。</p>"
            Case "/jp/config/featured"
                If a Is Nothing OrElse Not Running(a) Then Exit Select
                If f("submit") = "決定" Then
                    a(Featured) = f("dpd")
                    Save(list)
                    Return "<p>注目のオークションを設定しました。</p>"
                ElseIf f("submit") Is Nothing Or f("submit") = "修正" Then
                ElseIf f("tos") Is Nothing Then
                    reason = "利用規約に同意してください。"
                ElseIf Not Regex.IsMatch(f("dpd"), "^[0-9]{1,9}$") OrElse CInt(f("dpd")) < MinimumFeatured Then
                    reason = "1日あたりの金額は" & MinimumFeatured & "円以上の整数で入力してください。"
                Else
                    Return Page("/jp/config/featured", "featured", Hidden("aID", a(AuctionID)) & Hidden("dpd", f("dpd")) & "<p>1日あたり " & f("dpd") & " 円で設定します。</p><input type=""submit"" name=""submit"" value=""決定"">", "submit", "修正")
                End If
                Return "<p>" & reason & "</p>" & Page("/jp/config/featured", "featured", Hidden("aID", a(AuctionID)) & "<p>1日あたりの金額（" & MinimumFeatured & "円以上）：<input type=""text"" name=""dpd""> 円</p><p><input type=""checkbox"" name=""tos"" value=""1"">利用規約に同意する</p>", "submit", "確認する")
            Case "/jp/show/sthotauc_entry"
                If a Is Nothing OrElse Not Running(a) Then Exit Select
                If f("step") = "2" Then
                    a(Hot) = "1"
                    Save(list)
                    Return "<p>ホットオークションに登録しました。</p>"
                End If
                Return Page("/jp/show/sthotauc_entry", "hot", Hidden("aID", a(AuctionID)) & Hidden("step", If(f("step") = "1", "2", "1")), "submit", If(f("step") = "1", "登録する", "次へ"))
            Case "/jp/show/resubmit"
                If a Is Nothing OrElse Running(a) Then Exit Select
                If f("submit") Is Nothing Then Return Page("/jp/show/resubmit", "resubmit", Hidden("aID", a(AuctionID)) & "<p>「" & a(Title) & "」を再出品します。</p>", "submit", "再出品する")
                Return "<p>再出品が完了しました。オークションID：" & Add(list, a(Server), a(Title), 7) & "</p>"
            Case "/jp/show/submit"
                Dim days = If(f("days"), "")
                If f("submit") Is Nothing And f("confirm") Is Nothing Then
                ElseIf f("title") = "" Then
                    reason = "商品名を入力してください。"
                ElseIf Not Regex.IsMatch(f("price"), "^[0-9]{1,9}$") Then
                    reason = "開始価格は整数で入力してください。"
                ElseIf Not Regex.IsMatch(days, "^[1-7]$") Then
                    reason = "開催期間は1から7日で入力してください。"
                ElseIf f("confirm") IsNot Nothing Then
                    Return "<p>出品が完了しました。オークションID：" & Add(list, "page1", f("title"), CInt(days)) & "</p>"
                Else
                    Return Page("/jp/show/submit", "sell", Hidden("title", f("title")) & Hidden("price", f("price")) & Hidden("days", days) & "<p>「" & f("title") & "」を開始価格 " & f("price") & " 円、" & days & " 日間で出品します。</p>", "confirm", "出品する")
                End If
                Return "<p>" & reason & "</p>" & Page("/jp/show/submit", "sell", "<p>商品名：<input type=""text"" name=""title""> 開始価格：<input type=""text"" name=""price""> 円 開催期間：<input type=""text"" name=""days""> 日</p>", "submit", "確認する")
        End Select
        Return "<p>この操作はできません。</p>"
    End Function

    ' The signed-in seller's running auctions, 50 a page, in the markup that Form1's parser reads.
    Private Shared Function Selling(list As List(Of String()), page As Integer) As String
        Dim mine = list.FindAll(Function(x) x(Seller) = SignedIn And Running(x))
        Dim sb As New StringBuilder("<div id=""MASTHEAD"" class=""alocale"">" & SignedIn & " さんの出品中のオークション</div><table>")
        sb.Append("<tr><th>オークションID</th><th>商品名</th><th>現在価格</th><th>開始価格</th><th>数量</th><th><B>ウォッチリスト</B></th><th>入札</th><th>残り時間</th></tr><!-- LISTING -->")
        For Each a In mine.Skip((page - 1) * 50).Take(50)
            Dim left = CDate(a(EndTime)) - Now
            Dim time = If(left.TotalDays >= 1, Int(left.TotalDays) & "日", If(left.TotalHours >= 1, Int(left.TotalHours) & "時間", Math.Max(1, Int(left.TotalMinutes)) & "分"))
            Dim bidCell = If(a(Bids) = "0", "-", "<a href=""http://" & a(Server) & ".auctions.example/jp/show/bid_hist?aID=" & a(AuctionID) & """>" & a(Bids) & "</a>")
            sb.Append("<tr bgcolor=""#ffffff""><td align=""center"">" & a(AuctionID) & "</td><td><a href=""http://" & a(Server) & ".auctions.example/jp/auction/" & a(AuctionID) & """>" & a(Title) & "</a></td><td>-</td><td>-</td><td>1</td>")
            sb.Append("<td align=""center"">" & a(Watch) & "</td><td align=""right"">" & bidCell & "</td><td align=""right"">" & time & "</td></tr>")
        Next
        sb.Append("<tr bgcolor=""#ffffee""><td colspan=""8"">")
        If mine.Count > page * 50 Then sb.Append("<a href=""/jp/show/mystatus?select=selling&apg=" & (page + 1) & """>次の50件</a>")
        Return sb.Append("</td></tr></table>").ToString
    End Function

    Private Shared Function Add(list As List(Of String()), server As String, title As String, days As Integer) As String
        Dim id = "x" & (list.Max(Function(x) CLng(x(AuctionID).Substring(1))) + 1)
        list.Add({SignedIn, id, server, title, Now.AddDays(days).ToString("yyyy-MM-dd HH:mm:ss"), "0", "0", "0", "0", "0"})
        Save(list)
        Return id
    End Function

    Private Shared Function Hidden(name As String, value As String) As String
        Return "<input type=""hidden"" name=""" & name & """ value=""" & Net.WebUtility.HtmlEncode(value) & """>"
    End Function

    Private Shared Function Page(action As String, name As String, inner As String, submit As String, caption As String) As String
        Return "<form name=""" & name & """ action=""" & action & """ method=""post"">" & inner & "<input type=""submit"" name=""" & submit & """ value=""" & caption & """></form>"
    End Function
End Class
