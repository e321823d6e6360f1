' 注目 through the Dialog window and Chumoku, against the site stand-in's featured pages.
Public Class FeaturedTests
    ''' <summary>
    ''' Three running auctions x1–x3 of seller_a are signed in by setting Site.SignedIn directly and
    ''' listed with Button1. Rows 0 and 1 are checked, so x3 is the unchecked row each test compares
    ''' against.
    ''' </summary>
    Private Function Listed() As Form1
        SiteData(Auctions("seller_a", 1, 3))
        SaveAccounts("seller_a", "p1", "", "", "", "")
        Dim f = Start()
        Site.SignedIn = "seller_a"
        f.NinshoMode = False
        f.Button1.PerformClick()
        f.dt.Rows(0)(0) = True
        f.dt.Rows(1)(0) = True
        Return f
    End Function

    ''' <summary>
    ''' Dialog's OK calls Chumoku synchronously after closing itself, so when PerformClick returns
    ''' the whole job has finished and the Dialog must be gone.
    ''' </summary>
    Private Sub Feature(f As Form1, amount As String)
        f.Button5.PerformClick()
        Dim d = Application.OpenForms.OfType(Of Dialog).Single
        d.TextBox1.Text = amount
        d.OK_Button.PerformClick()
        Assert.Empty(Application.OpenForms.OfType(Of Dialog))
    End Sub

    <Fact>
    Public Sub AValidAmountIsStoredOnTheCheckedAuctions()
        Dim f = Listed()
        Feature(f, "20")
        Assert.EndsWith("金額エラー数 0 商品 / 2 処理商品中　", f.TextBox1.Text)
        Assert.Equal({"20", "20", "0"}, {"x1", "x2", "x3"}.Select(Function(id) Auction(id)(Site.Featured)))
        ' Processed rows come back unchecked.
        Assert.False(f.dt.Rows(0)(0) Or f.dt.Rows(1)(0))
        Assert.Equal("0", Auction("x1")(Site.Hot))
    End Sub

    <Fact>
    Public Sub AnAmountBelowTheMinimumCountsAsError_AnEmptyOneSendsNothing_CancelDoesNothing()
        Dim f = Listed()
        ' 5 is below Site.MinimumFeatured (10), so both checked auctions fail and keep Featured 0.
        Feature(f, "5")
        Assert.EndsWith("金額エラー数 2 商品 / 2 処理商品中　", f.TextBox1.Text)
        Assert.Equal("0", Auction("x1")(Site.Featured))

        f.TextBox1.Text = ""
        Feature(f, "")
        ' An empty amount must leave the log empty and every control enabled again.
        Assert.Equal("", f.TextBox1.Text)
        Assert.True(f.Button1.Enabled And f.Button5.Enabled And f.Close_flug)

        f.Button5.PerformClick()
        Application.OpenForms.OfType(Of Dialog).Single.Cancel_Button.PerformClick()
        Assert.Empty(Application.OpenForms.OfType(Of Dialog))
        Assert.Equal("", f.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub EachAuctionIsAlsoEnteredAsHot()
        Dim f = Listed()
        f.SolnoriaMode = True
        f.CheckBox20.Checked = True
        f.SettingMail = ""
        Feature(f, "30")
        ' With these settings the checked x1 and x2 are also entered as hot, while the unchecked
        ' x3 is left alone.
        Assert.Equal({"1", "30"}, {Auction("x2")(Site.Hot), Auction("x2")(Site.Featured)})
        Assert.Equal("1", Auction("x1")(Site.Hot))
        Assert.Equal("0", Auction("x3")(Site.Hot))
    End Sub

    <Fact>
    Public Sub TheWindowRefusesToCloseWhileAJobRuns()
        Dim f = Listed()
        Dim openWhileWorking As Boolean
        ' The timer can only tick if the job pumps messages. About 200 ms in, Close must be
        ' refused, leaving the form undisposed with Close_flug False.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               t.Dispose()
                               f.Close()
                               openWhileWorking = Not f.IsDisposed And Not f.Close_flug
                           End Sub
        t.Start()
        Feature(f, "20")
        Assert.True(openWhileWorking)
        f.Close()
        Assert.True(f.IsDisposed)
    End Sub
End Class
