' The Saisyuppin and Syuppin windows, from 再出品 and 新規出品 and back.
Public Class ListingTests
    ''' <summary>
    ''' Opened gives seller_a two running auctions plus x7 and x8, and gives x9 to seller_b. It
    ''' signs in as seller_a and turns NinshoMode off so the licence check does not stop the run.
    ''' Both waits are set to 1. Work later checks that a batch takes at least two seconds.
    ''' </summary>
    Private Function Opened() As Form1
        SiteData(Auctions("seller_a", 1, 2).Concat({"seller_a|x7|page2|古い時計|2026-11-01 12:00:00|4|0|0|0|1", "seller_a|x8|page1|古いカメラ|+4330|0|0|0|0|1", "seller_b|x9|page3|他人の品|2026-11-01 12:00:00|0|0|0|0|1"}).ToArray)
        SaveAccounts("seller_a", "p1", "", "", "", "")
        Dim f = Start()
        Site.SignedIn = "seller_a"
        f.NinshoMode = False
        f.SettingWait1 = "1"
        f.SettingWait2 = "1"
        Return f
    End Function

    ''' <summary>
    ''' Button1 reloads the grid from the site, and column 4 of each row holds the item title.
    ''' </summary>
    Private Function Titles(f As Form1) As String()
        f.Button1.PerformClick()
        Return f.dt.Rows.Cast(Of DataRow).Select(Function(r) r(4).ToString).ToArray
    End Function

    ''' <summary>
    ''' Work drives one pop-up window. The main button hides Form1 and shows the window. The batch
    ''' is typed one item per line into TextBox1, and Button1 runs it. The log in TextBox2 must end
    ''' with the given summary.
    ''' </summary>
    Private Sub Work(f As Form1, main As Button, window As Form, input As String, result As String)
        main.PerformClick()
        Assert.False(f.Visible)
        Assert.True(window.Visible)
        window.Controls("TextBox1").Text = input
        Dim started = Now
        CType(window.Controls("Button1"), Button).PerformClick()
        ' This is a lower bound only, so a slower run still passes.
        Assert.True((Now - started).TotalSeconds >= 2)
        Assert.EndsWith(result, window.Controls("TextBox2").Text)
    End Sub

    <Fact>
    Public Sub EndedAuctionsAreRelisted_AnIDThatIsNotOneFailsAlone()
        Dim f = Opened()
        ' x9 belongs to seller_b and not the signed-in seller, so only that line fails. x7 and x8
        ' on either side of it are still relisted, which gives 2 done and 1 error.
        Work(f, f.Button9, f.Saisyuppin, "x7" & vbCrLf & "x9" & vbCrLf & "x8", "終了　再出品 2 商品 / エラー 1 商品")
        f.Saisyuppin.Button2.PerformClick()
        Assert.False(f.Saisyuppin.Visible)
        Assert.True(f.Visible)
        Assert.Equal({"品物1", "品物2", "古い時計", "古いカメラ"}, Titles(f))
        ' Relisted copies get fresh IDs after the highest existing one (x9). They come in input
        ' order, so x7's copy is x10 and keeps x7's page2.
        Assert.Equal({"x10", "x11"}, f.dt.Rows.Cast(Of DataRow).Skip(2).Select(Function(r) r(2)))
        Assert.Equal("page2", f.dt.Rows(2)(3))
    End Sub

    <Fact>
    Public Sub NewAuctionsAreListed_ARefusedLineFailsAlone()
        Dim f = Opened()
        ' Each line is three tab-separated fields, with the price second. The line priced 1.5 is
        ' refused, and the lines before and after it are still listed.
        Work(f, f.Button10, f.Syuppin, "新しい本" & vbTab & "500" & vbTab & "3" & vbCrLf & "値段違い" & vbTab & "1.5" & vbTab & "3" & vbCrLf & "傘" & vbTab & "100" & vbTab & "7", "終了　出品 2 商品 / エラー 1 商品")
        ' Closing through Close instead of a button still brings Form1 back. Button10 can open the
        ' same window again afterwards.
        f.Syuppin.Close()
        Assert.False(f.Syuppin.Visible)
        Assert.True(f.Visible)
        Assert.Equal({"品物1", "品物2", "新しい本", "傘"}, Titles(f))
        f.Button10.PerformClick()
        Assert.True(f.Syuppin.Visible)
    End Sub
End Class
