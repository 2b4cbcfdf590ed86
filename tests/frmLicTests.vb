''' <summary>The About/Register dialog, opened from the main window's link.</summary>
Public Class frmLicTests

    <Fact>
    Public Sub AboutRegister_ShowsTheTrial_WarnsOnEmptyBoxes_AndRefusesEveryKey()
        Using frm As Form1 = StartForm1()
            Dim lic As frmLic = Nothing
            Dim labels As String() = Nothing
            ' Each new dialog is answered once: frmLic first, whose labels are kept before Update
            ' is clicked with empty boxes; then the warning, after which the boxes are filled and
            ' Update is clicked again; then the refusal, after which frmLic is closed.
            Using d As New Dialogs(Sub(f)
                                       If TypeOf f Is frmLic Then
                                           lic = DirectCast(f, frmLic)
                                           labels = {lic.lblLicInfo.Text, lic.lblAppVersion.Text}
                                           ' BeginInvoke lets the click run after the Timer tick
                                           ' returns, inside frmLic's own modal loop.
                                           lic.BeginInvoke(Sub() lic.cmdUpdateLic.PerformClick())
                                           Return
                                       End If
                                       f.DialogResult = DialogResult.OK
                                       If lic.txtLic1.Text = "" Then
                                           For Each txt As TextBox In {lic.txtLic1, lic.txtLic2, lic.txtLic3, lic.txtLic4}
                                               txt.Text = "AB12"
                                           Next
                                           lic.BeginInvoke(Sub() lic.cmdUpdateLic.PerformClick())
                                       Else
                                           lic.BeginInvoke(Sub() lic.Close())
                                       End If
                                   End Sub)
                Raise(frm.linkLicense, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(frm.linkLicense.Links(0)))
                ' Texts holds frmLic, the empty-box warning and the refusal, since ConfirmLicense
                ' returns False for every key.
                Assert.Equal(3, d.Texts.Count)
                Assert.Contains("All text boxes must contain 4 numbers/letters!", d.Texts(1))
                Assert.Contains("Invalid license.", d.Texts(2))
            End Using
            ' These labels were read when the dialog first appeared.
            Assert.StartsWith("This program is a trial version", labels(0))
            Assert.Equal("Program version: " & GetType(frmLic).Assembly.GetName().Version.ToString, labels(1))
        End Using
    End Sub

End Class
