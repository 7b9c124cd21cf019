''' <summary>
''' Sets every option on the shared options form, saves them with UpdateOptions and disposes the
''' form, then starts a main window and checks that the options and the window bounds come back as
''' saved.
''' </summary>
Public Class OptionsTests
    Inherits ProgramTest

    <Fact>
    Public Sub OptionsAreSavedAndRestoredAtTheNextStart()
        With frmOptions.GlobalForm
            .chkBoxAutoComplete.Checked = True
            .chkenabletray.Checked = False
            .chkKeepTime.Checked = True
            .txtDuration.Text = "4000"
            .txtPath.Text = Work & "\"
            .txtSoundPath.Text = Work & "\ding.wav"
            .chkAllFileTypes.Checked = True
            .lstEndings.Items.Remove(".rar")
            .lstEndings.Items.Add(".iso")
            .chkRetry.Checked = False
            .txtTimes.Text = "3"
            .POSTop = 30
            .POSLeft = 40
            .POSHeigth = 300
            .POSWidth = 600
            .UpdateOptions()
            ' Disposed before the window starts, so the checks below read the options as the
            ' program loads them at startup.
            .Dispose()
        End With

        Dim window As Form1 = StartWindow()

        With frmOptions.GlobalForm
            Assert.Equal({True, False, True, True, False}, { .chkBoxAutoComplete.Checked, .chkenabletray.Checked, .chkKeepTime.Checked, .chkAllFileTypes.Checked, .chkRetry.Checked})
            Assert.Equal({"4000", Work & "\", Work & "\ding.wav", "3"}, { .txtDuration.Text, .txtPath.Text, .txtSoundPath.Text, .txtTimes.Text})
            ' Expects .rar removed and .iso added.
            Assert.Equal({".exe", ".iso", ".zip"}, .lstEndings.Items.Cast(Of String))
        End With
        ' Rectangle takes X, Y, width, height, so POSLeft 40, POSTop 30, POSWidth 600 and
        ' POSHeigth 300 map to (40, 30, 600, 300).
        Assert.Equal(New Rectangle(40, 30, 600, 300), window.Bounds)
    End Sub

End Class
