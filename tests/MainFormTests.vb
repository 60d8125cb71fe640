''' <summary>
''' Drives the real forms in-process. Application.Run and the modal About dialog block until their
''' windows close, so tests that open them hook Application.Idle with a handler that reads or closes
''' whatever window is open. The handler is removed in Finally so that a failing test leaves no
''' handler behind for the next test.
''' </summary>
Public Class MainFormTests

    <Fact>
    Sub StartOpensMainForm()
        Dim opened As Form = Nothing
        Dim closeFirstForm As EventHandler = Sub()
                                                 ' OpenForms(0) is the first form opened, which is
                                                 ' the startup form, and closing it lets Run return.
                                                 opened = Application.OpenForms(0)
                                                 opened.Close()
                                             End Sub
        AddHandler Application.Idle, closeFirstForm
        Try
            ' Run blocks in its message loop, and Idle fires once the loop starts pumping, so the
            ' handler above is what lets this call return.
            Call New Remove_Double_Actors.My.MyApplication().Run({})
        Finally
            RemoveHandler Application.Idle, closeFirstForm
        End Try

        Assert.IsType(Of MainForm)(opened)
    End Sub

    <Fact>
    Sub ClearEmptiesBothBoxesAndEmptyInputStartsNoRun()
        Using form As New MainForm
            form.Show()
            form.txtInput.Text = "Begin Map"
            form.txtRes.Text = "Light0 is a duplicate actor."
            form.btnClear.PerformClick()

            Assert.Equal("", form.txtInput.Text)
            Assert.Equal("", form.txtRes.Text)

            ' Both boxes are now empty, so Run must not start the background worker; the two
            ' asserts below check this.
            form.btnRun.PerformClick()

            Assert.False(form.WorkerThread.IsBusy)
            Assert.True(form.btnRun.Enabled)
        End Using
    End Sub

    <Fact>
    Sub AboutShowsTitleAndVersionAndExitCloses()
        Dim title As String = Nothing
        Dim version As String = Nothing
        Dim stillOpen As Boolean
        Dim pressOK As EventHandler = Sub()
                                          Dim about = Application.OpenForms.OfType(Of AboutBox).FirstOrDefault()
                                          ' Idle can fire before the dialog exists; returning
                                          ' keeps the handler registered until it appears.
                                          If about Is Nothing Then Return
                                          ' Idle keeps firing while the modal dialog runs, so a
                                          ' version already read marks a second visit.
                                          If version IsNot Nothing Then
                                              ' OK did not close it: end the dialog so that the test can fail.
                                              stillOpen = True
                                              about.DialogResult = DialogResult.Cancel
                                              Return
                                          End If
                                          title = about.LabelTitle.Text
                                          version = about.LabelVersion.Text
                                          about.OKButton.PerformClick()
                                      End Sub
        Using form As New MainForm
            form.Show()
            AddHandler Application.Idle, pressOK
            Try
                ' The menu item shows the About box modally, so this call returns only after the
                ' handler has closed it.
                form.AboutToolStripMenuItem.PerformClick()
            Finally
                RemoveHandler Application.Idle, pressOK
            End Try

            Assert.False(String.IsNullOrEmpty(title))
            Assert.StartsWith("Version ", version)
            Assert.False(stillOpen)

            form.ExitToolStripMenuItem.PerformClick()

            ' A form shown with Show is disposed when it closes, so IsDisposed shows that Exit
            ' closed it.
            Assert.True(form.IsDisposed)
        End Using
    End Sub
End Class
