' STAND-IN for Internet Explorer (a host program that can't be had here): not the real browser.
' CreateObject("InternetExplorer.application") finds this class by its ProgId in the program's folder.
' It holds only the members that DaldeDex calls. Pages come from the site stand-in (Site.vb) in
' this same process, at once, so ReadyState is 4 as soon as Navigate returns and Busy is always False:
' nothing reaches the network.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

<ProgId("InternetExplorer.Application")>
Public Class InternetExplorer
    Public ReadyState As Integer = 0
    Public Busy As Boolean = False
    Public Document As HtmlDocument

    Public Sub Navigate(url As String)
        Open(url, New Dictionary(Of String, String))
    End Sub

    Friend Sub Open(url As String, fields As Dictionary(Of String, String))
        Document = New HtmlDocument(Me, url, Site.Serve(New Uri(url), fields))
        ReadyState = 4
    End Sub

    Public Sub Quit()
        Document = Nothing
    End Sub
End Class

Public Class HtmlDocument
    Public Body As HtmlElement
    Friend Url As String
    Private ReadOnly elements As New List(Of HtmlElement)

    Friend Sub New(ie As InternetExplorer, url As String, html As String)
        Me.Url = url
        Body = New HtmlElement With {.InnerHtml = html}
        Dim form As HtmlElement = Nothing
        For Each m As Match In Regex.Matches(html, "<(/?)(form|input)\b([^>]*)>", RegexOptions.IgnoreCase)
            If m.Groups(1).Value = "/" Then
                form = Nothing
                Continue For
            End If
            Dim el As New HtmlElement With {.Browser = ie, .Document = Me, .Form = form}
            For Each a As Match In Regex.Matches(m.Groups(3).Value, "(\w+)=""([^""]*)""|(\w+)")
                Select Case If(a.Groups(1).Success, a.Groups(1).Value, a.Groups(3).Value).ToLower
                    Case "name" : el.Name = a.Groups(2).Value
                    Case "id" : el.Id = a.Groups(2).Value
                    Case "type" : el.Type = a.Groups(2).Value.ToLower
                    Case "value" : el.Value = Net.WebUtility.HtmlDecode(a.Groups(2).Value)
                    Case "action" : el.Action = a.Groups(2).Value
                    Case "checked" : el.Checked = True
                End Select
            Next
            If m.Groups(2).Value.ToLower = "form" Then
                form = el
                el.Type = "form"
            Else
                form?.Controls.Add(el)
            End If
            elements.Add(el)
        Next
    End Sub

    Public Function getElementsByName(name As String) As ElementList
        Dim list As New ElementList
        list.AddRange(elements.FindAll(Function(e) e.Name = name))
        Return list
    End Function

    ' One element where one control has that name or id, a list where several do.
    Public Function all(name As String) As Object
        Dim list As New ElementList
        list.AddRange(elements.FindAll(Function(e) e.Name = name Or e.Id = name))
        If list.Count = 0 Then Return Nothing
        If list.Count = 1 Then Return list(0)
        Return list
    End Function
End Class

Public Class ElementList
    Inherits List(Of HtmlElement)
End Class

Public Class HtmlElement
    Public InnerHtml As String
    Public Name As String = ""
    Public Id As String = ""
    Public Type As String = "text"
    Public Value As String = ""
    Public Checked As Boolean
    Friend Action As String = ""
    Friend Form As HtmlElement
    Friend Controls As New List(Of HtmlElement)
    Friend Browser As InternetExplorer
    Friend Document As HtmlDocument

    ' A submit control sends its form with its own name and value.
    Public Sub Click()
        If Type = "submit" AndAlso Form IsNot Nothing Then Form.Send(Me)
    End Sub

    Public Sub submit()
        Send(Nothing)
    End Sub

    ' A form sends its fields by name (checkboxes only when checked) to its action.
    Private Sub Send(clicked As HtmlElement)
        Dim fields As New Dictionary(Of String, String)
        For Each c In Controls
            If c.Name = "" Then Continue For
            If c.Type = "submit" And c IsNot clicked Then Continue For
            If (c.Type = "checkbox" Or c.Type = "radio") And Not c.Checked Then Continue For
            fields(c.Name) = c.Value
        Next
        Browser.Open(New Uri(New Uri(Document.Url), Action).ToString, fields)
    End Sub
End Class
