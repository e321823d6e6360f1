' Through the stand-ins: sign-in, reading the running auctions, ending early.
Public Class SiteTests
    ''' <summary>
    ''' Signed gives seller_a auctions x1 to x55 and seller_b auctions x101 to x103. It saves all
    ''' three accounts and signs in as the given seller, where an empty name means nobody is signed
    ''' in.
    ''' </summary>
    Private Function Signed(Optional seller As String = "seller_a") As Form1
        SiteData(Auctions("seller_a", 1, 55).Concat(Auctions("seller_b", 101, 3, 300)).ToArray)
        SaveAccounts("seller_a", "p1", "seller_b", "p2", "seller_c", "p3")
        Dim f = Start()
        Site.SignedIn = seller
        Return f
    End Function

    ''' <summary>
    ''' Column 2 holds the auction ID.
    ''' </summary>
    Private Function Ids(f As Form1) As String()
        Return f.dt.Rows.Cast(Of DataRow).Select(Function(r) r(2).ToString).ToArray
    End Function

    <Fact>
    Public Sub EachLoginButtonSignsInItsAccount()
        Dim f = Signed("")
        f.NinshoMode = False
        ' The buttons are clicked out of order, so each must sign in its own account rather than
        ' the next one.
        For Each pair In {(f.Button12, "seller_a"), (f.Button14, "seller_c"), (f.Button13, "seller_b")}
            pair.Item1.PerformClick()
            Assert.EndsWith("ログイン完了" & Environment.NewLine, f.TextBox1.Text)
            Assert.Equal(pair.Item2, Site.SignedIn)
        Next
        f.Button1.PerformClick()
        ' The last button signed in seller_b, so only that seller's three auctions load.
        Assert.Equal({"x101", "x102", "x103"}, Ids(f))
        Assert.Equal("4時間", f.dt.Rows(0)(5))
    End Sub

    <Fact>
    Public Sub AsShipped_TheLicenceServerRefusesAndNoListIsRead()
        ' NinshoMode keeps its default here. After the refusal the buttons are enabled again and
        ' Close_flug is set.
        Dim f = Signed()
        f.Button1.PerformClick()
        Assert.Contains("認証できませんでした", f.TextBox1.Text)
        Assert.True(f.Button1.Enabled And f.Button12.Enabled And f.Button14.Enabled And f.Close_flug)
        Assert.DoesNotContain("x1", Ids(f))
    End Sub

    <Fact>
    Public Sub BehindTheCheck_AllPagesFillTheGrid()
        Dim f = Signed()
        f.NinshoMode = False
        f.Button1.PerformClick()
        ' All 55 auctions arrive, so reading goes through every page and not just the first.
        Assert.Equal(Enumerable.Range(1, 55).Select(Function(i) "x" & i), Ids(f))
        ' Skip(1) drops the checkbox column. The row number is zero-padded to four digits.
        Assert.Equal({"0001", "x1", "page3", "品物1", "3日", "1", "1"}, f.dt.Rows(0).ItemArray.Skip(1))
        Assert.Equal({"0055", "x55", "page3", "品物55", "3日", "0", "1"}, f.dt.Rows(54).ItemArray.Skip(1))
        Assert.Equal("-", f.dt.Rows(53)(7))
        Assert.Equal("データ取得商品数： 55商品", f.Label3.Text)
        Assert.Equal("表示商品数： 55商品", f.Label4.Text)

        ' With TextBox3 and TextBox4 both set to 2, the reload keeps only x51 to x55.
        f.TextBox3.Text = "2"
        f.TextBox4.Text = "2"
        f.Button1.PerformClick()
        Assert.Equal({"x51", "x52", "x53", "x54", "x55"}, Ids(f))
    End Sub

    <Fact>
    Public Sub SignedOut_TheErrorPathRuns()
        Dim f = Signed("")
        f.NinshoMode = False
        ' Answer queues the reply for the next message box, and Captions records the caption of
        ' each box shown.
        Answer("OK")
        f.Button1.PerformClick()
        Assert.Equal({"エラーが発生しました"}, Captions)
        Assert.Contains("エラーが発生しました！", f.TextBox1.Text)
        Assert.True(f.Button1.Enabled And f.Button12.Enabled And f.Close_flug)
    End Sub

    <Fact>
    Public Sub TwoYesAnswersEndTheCheckedAuctions_ANoEndsNothing()
        Dim f = Signed()
        f.NinshoMode = False
        f.Button1.PerformClick()
        f.dt.Rows(0)(0) = True
        f.dt.Rows(2)(0) = True
        ' One No stops at the first question. Yes then No stops at the second. Either way nothing
        ' ends, and each answer is used by exactly one box.
        For Each answers In {({"No"}), ({"Yes", "No"})}
            Answer(answers)
            f.Button4.PerformClick()
            Assert.Equal(answers.Length, Captions.Count)
            Assert.Equal("0", Auction("x1")(Site.Ended))
        Next
        ' Two Yes answers end both checked rows and clear their checkboxes. The reload then drops
        ' x1 and x3, which leaves 53 rows.
        Answer("Yes", "Yes")
        f.Button4.PerformClick()
        Assert.Contains("終了　2 商品", f.TextBox1.Text)
        Assert.Equal("1", Auction("x3")(Site.Ended))
        Assert.False(f.dt.Rows(0)(0))
        f.Button1.PerformClick()
        Assert.Equal(53, f.dt.Rows.Count)
        Assert.DoesNotContain("x1", Ids(f))
    End Sub
End Class
