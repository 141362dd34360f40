''' <summary>
''' Empty about form; its only handler, Label1's click, does nothing.
''' </summary>
Public Class About

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Label1.Click

    End Sub

End Class
