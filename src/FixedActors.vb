''' <summary>
''' Shows the rebuilt map text so that it can be selected and copied back into the editor.
''' </summary>
Public Class FixedActors

    Sub New(ByVal fixedText As String)
        InitializeComponent()
        txtFixed.Text = fixedText
    End Sub
End Class
