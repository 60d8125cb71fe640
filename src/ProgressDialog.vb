' A busy-indicator form. On each timer tick it cycles the "Processing" label through zero to three
' trailing dots and advances the progress bar by 5, resetting the bar to 0 once it reads 100. The
' form brings itself to the front when it loads.
Imports System.Windows.Forms

Public Class ProgressDialog

    Dim m_DotString = ""

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If m_DotString = "" Then
            m_DotString = "."
        ElseIf m_DotString = "." Then
            m_DotString = ".."
        ElseIf m_DotString = ".." Then
            m_DotString = "..."
        ElseIf m_DotString = "..." Then
            m_DotString = ""
        End If
        Label1.Text = String.Format("Processing{0}", m_DotString)
        If ProgressBar1.Value = 100 Then
            ProgressBar1.Value = 0
        Else
            ProgressBar1.Value += 5
        End If
    End Sub

    Private Sub ProgressDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BringToFront()
    End Sub
End Class
