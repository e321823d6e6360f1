' The grid under Mono: show all, search, checking and counting.
Public Class GridTests
    Private Function Listed() As Form1
        ' Remaining times render as 5時間 for x1 (300 min) and 45分 for x4. x2 and x3 show 3日, since
        ' 4330 min is about 3.007 days. Bids are 2, 0, 1, 0, and only x2's title has 赤 somewhere
        ' other than its start.
        SiteData("seller_a|x1|page3|赤いマフラー|+300|0|2|0|0|0", "seller_a|x2|page3|青い赤|+4330|0|0|0|0|0", "seller_a|x3|page3|赤い靴|+4330|0|1|0|0|0", "seller_a|x4|page3|白い傘|+45|0|0|0|0|0")
        Dim f = Start()
        Site.SignedIn = "seller_a"
        f.NinshoMode = False
        f.Button1.PerformClick()
        Return f
    End Function

    ''' <summary>
    ''' Search state carries over between calls: a radio button checked by an earlier call stays in
    ''' force when match is omitted.
    ''' </summary>
    Private Function Search(f As Form1, text As String, unit As String, Optional match As RadioButton = Nothing) As String()
        f.TextBox2.Text = text
        f.ComboBox1.Text = unit
        If match IsNot Nothing Then match.Checked = True
        f.Button3.PerformClick()
        Return Shown(f)
    End Function

    Private Function Shown(f As Form1) As String()
        ' Column 2 holds the auction ID. The grid's new-row placeholder is skipped, and Label4
        ' must agree with the visible count.
        Dim ids = f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(2).Value.ToString).ToArray
        Assert.Equal("表示商品数： " & ids.Length & "商品", f.Label4.Text)
        Return ids
    End Function

    <Fact>
    Public Sub ShowAllShowsEveryRow()
        Dim f = Listed()
        Search(f, "赤", "なし")
        f.Button2.PerformClick()
        Assert.Equal({"x1", "x2", "x3", "x4"}, Shown(f))
    End Sub

    <Fact>
    Public Sub SearchByTitleTimeUnitAndBids()
        Dim f = Listed()
        ' Going by the expected IDs, RadioButton1 matches titles starting with the text,
        ' RadioButton2 matches it anywhere and RadioButton3 matches it at the end.
        Assert.Equal({"x1", "x3"}, Search(f, "赤", "なし", f.RadioButton1))
        Assert.Equal({"x1", "x2", "x3"}, Search(f, "赤", "なし", f.RadioButton2))
        Assert.Equal({"x2"}, Search(f, "赤", "なし", f.RadioButton3))
        Assert.Equal({"x1"}, Search(f, "", "時間", f.RadioButton1))
        Assert.Equal({"x2", "x3"}, Search(f, "", "日"))
        ' CheckBox1 keeps only auctions with bids: x1 (2) and x3 (1).
        f.CheckBox1.Checked = True
        Assert.Equal({"x1", "x3"}, Search(f, "", "なし"))
        f.CheckBox1.Checked = False
        f.TextBox2.Text = "白"
        ' Enter in TextBox2 must search just like Button3; OnKeyDown is protected, hence the
        ' reflection.
        GetType(TextBox).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.TextBox2, {New KeyEventArgs(Keys.Enter)})
        Assert.Equal({"x4"}, Shown(f))
    End Sub

    <Fact>
    Public Sub ASearchWithNoHitsThenAnotherSearchAndShowAll()
        Dim f = Listed()
        Assert.Empty(Search(f, "緑", "時間"))
        Assert.Equal({"x1", "x3"}, Search(f, "赤", "なし"))
        f.Button2.PerformClick()
        Assert.Equal({"x1", "x2", "x3", "x4"}, Shown(f))
        ' Show all must also clear the DataView's filter, not only refill the grid.
        Assert.Equal(4, f.dt.DefaultView.Count)
    End Sub

    <Fact>
    Public Sub CheckAllUncheckAllCheckSelectedAndAClickInTheCheckColumn()
        Dim f = Listed()
        f.Button6.PerformClick()
        Assert.Equal("チェック商品数： 4商品", f.Label5.Text)
        Assert.True(f.dt.Rows.Cast(Of DataRow).All(Function(r) r(0)))
        f.Button7.PerformClick()
        Assert.Equal("チェック商品数： 0商品", f.Label5.Text)
        f.DataGridView1.Rows(0).Selected = True
        f.DataGridView1.Rows(2).Selected = True
        f.Button8.PerformClick()
        Assert.Equal("チェック商品数： 2商品", f.Label5.Text)

        ' a real mouse click on row 2's check box, through the X server
        Dim cell = f.DataGridView1.GetCellDisplayRectangle(0, 1, False)
        Dim p = f.DataGridView1.PointToScreen(New Drawing.Point(cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2))
        Diagnostics.Process.Start("xdotool", $"mousemove {p.X} {p.Y} click 1").WaitForExit()
        Dim t = Now.AddSeconds(1)
        Do While Now < t
            Application.DoEvents()
        Loop
        Assert.Equal("チェック商品数： 3商品", f.Label5.Text)
    End Sub
End Class
