''' <summary>
''' Passes TextBox1's text to the owning Form1's DialogString, closes itself, then calls the owner's
''' Chumoku; Cancel only closes.
''' </summary>
Public Class Dialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim f As Form1 = Me.Owner

        f.DialogString = TextBox1.Text
        Me.Close()
        f.Chumoku()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
