Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' What the tests share: a clean start of the program as it starts itself, the site's data file,
' and the answers to the message boxes that the code shows.
Public Module Helpers
    Public ReadOnly ConfigFile As String = Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "data.config")
    Public ReadOnly Captions As New List(Of String)

    ' Form1 as the program starts it, with data.config as the test leaves it.
    Public Function Start() As Form1
        For Each fm In Application.OpenForms.Cast(Of Form).ToList
            fm.Dispose()
        Next
        Dim f As New Form1
        f.Interbal = 10
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' Saves the three accounts as the settings window does, before the program starts.
    Public Sub SaveAccounts(ParamArray idPw() As String)
        Dim c As New Form1.CrypticClass
        Form1.Settings.Instance = New Form1.Settings With {.ID = idPw(0), .PW = c.Encrypt(idPw(1)), .ID2 = idPw(2), .PW2 = c.Encrypt(idPw(3)), .ID3 = idPw(4), .PW3 = c.Encrypt(idPw(5)), .SinWait1 = "0", .SinWait2 = "0"}
        Form1.Settings.SaveToBinaryFile()
    End Sub

    ' A new data file for the site stand-in: one auction a line, fields separated by |.
    Public Sub SiteData(ParamArray lines() As String)
        Dim file = Path.Combine(Path.GetTempPath(), "daldedex-site.txt")
        IO.File.WriteAllLines(file, lines.Select(Function(l) l.Replace("|", vbTab)))
        Environment.SetEnvironmentVariable("DALDEDEX_SITE", file)
        Site.SignedIn = ""
    End Sub

    ' n running auctions of a seller, IDs from first on, end times in minutes from now.
    Public Function Auctions(seller As String, first As Integer, n As Integer, Optional minutes As Integer = 4330) As String()
        Return Enumerable.Range(first, n).Select(Function(i) $"{seller}|x{i}|page3|品物{i}|+{minutes}|{i Mod 5}|{i Mod 3}|0|0|0").ToArray
    End Function

    Public Function Auction(id As String) As String()
        Return Site.Load().Find(Function(a) a(Site.AuctionID) = id)
    End Function

    ' Answers the message boxes that the code shows next, in order: "Yes", "No" or "OK".
    Public Sub Answer(ParamArray answers() As String)
        Dim queue As New Queue(Of String)(answers)
        Dim t As New Timer With {.Interval = 50}
        Captions.Clear()
        AddHandler t.Tick, Sub()
                               For Each fm In Application.OpenForms.Cast(Of Form).ToList
                                   If fm.GetType.Name <> "MessageBoxForm" Or queue.Count = 0 Then Continue For
                                   Captions.Add(fm.Text)
                                   Dim text = queue.Dequeue
                                   fm.Controls.OfType(Of Button).First(Function(b) b.Text = text).PerformClick()
                               Next
                               If queue.Count = 0 Then t.Dispose()
                           End Sub
        t.Start()
    End Sub
End Module
