' Runs a text-processing job in the background behind this form. Run packs the input text and four
' checkbox options into WorkParams and starts WorkerThread while a ProgressDialog is shown. DoWork
' builds a WorkManager, calls ParseText and returns its result text and processed actors. The
' completion handler displays the result, reports the processed and corrupt counts, and offers to
' open the fixed-actor window.
Imports System.ComponentModel

Public Class MainForm

    ''' <summary>
    ''' Set on the worker thread and read again in the completion handler for its counts, so it
    ''' always holds the latest run's manager.
    ''' </summary>
    Dim m_WorkManager As WorkManager
    Dim m_progressfrm As ProgressDialog


    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click

        txtRes.Text = Nothing

        ' Empty input starts nothing and leaves both buttons enabled.
        If Not txtInput.Text = Nothing Then

            m_progressfrm = New ProgressDialog
            m_progressfrm.Show()
            m_progressfrm.BringToFront()

            Dim wParams As WorkParams = New WorkParams(txtInput.Text, chkFixOffGrid.Checked, chkFixOffset.Checked, chkCheckForNonTransformed.Checked, chkSkipMetadata.Checked)
            WorkerThread.RunWorkerAsync(wParams)

            ' Kept disabled until completion so RunWorkerAsync is never called while the worker is
            ' busy, which would throw.
            btnClear.Enabled = False
            btnRun.Enabled = False

        End If

    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click

        txtInput.Text = Nothing
        txtRes.Text = Nothing

        txtInput.Update()
        txtRes.Update()

    End Sub


    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click

        Dim About As New AboutBox
        About.ShowDialog()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click

        Close()

    End Sub


    Private Sub WorkerThread_DoWork(sender As Object, e As DoWorkEventArgs) Handles WorkerThread.DoWork

        Try

            m_WorkManager = New WorkManager(CType(e.Argument, WorkParams))
            m_WorkManager.ParseText()
            e.Result = New ReturnRes(m_WorkManager.ResultString, m_WorkManager.ProcessedActors)

        Catch ex As Exception

            ' The error box is shown from the worker thread, and the Nothing result tells the
            ' completion handler to only close the progress dialog.
            MessageBox.Show("Whoops, something went wrong and an exception occured. Exception info: " & Environment.NewLine & ex.ToString(), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

            e.Result = Nothing

        End Try

    End Sub

    Private Sub WorkerThread_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles WorkerThread.RunWorkerCompleted

        'If the background worker has returned something, display it, close the progress form and show the exported actor forms.
        If Not e.Result Is Nothing Then

            Dim result As ReturnRes = CType(e.Result, ReturnRes)
            txtRes.Text = result.Result
            m_progressfrm.Close()

            Dim fixedActors As New FixedActors(result.FixedActors)

            ' These counts are read only when a result came back, so m_WorkManager has finished
            ' ParseText.
            If m_WorkManager.CorruptEntries = 0 Then

                If MessageBox.Show(String.Format("Processed {0} actors. None of them were corrupt! Awesome!{1}Do you still want to show the fixed actor text?", m_WorkManager.ProcessedEntries, Environment.NewLine), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    fixedActors.Show()
                End If

            Else

                If MessageBox.Show(String.Format("Processed {0} actors, {1} of them were corrupt!{2}Do you want to show the fixed actor text?", m_WorkManager.ProcessedEntries, m_WorkManager.CorruptEntries, Environment.NewLine), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    fixedActors.Show()
                End If

            End If


        Else

            m_progressfrm.Close()

        End If

        ' Reached on both paths, so a failed run also unlocks the form.
        btnRun.Enabled = True
        btnClear.Enabled = True

    End Sub


End Class
