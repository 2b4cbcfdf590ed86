''' <summary>
''' Shows the program version and lets the user view or enter a license key split over four text
''' boxes. On load, the "License" registry setting is shown group by group when it has the
''' 19-character dashed shape. Any other value shows the trial notice instead. The update button
''' joins the boxes with dashes and closes the form only when CheckLicense returns True. Keystrokes
''' in the boxes are turned to upper case.
''' </summary>
Public Class frmLic


    Private Sub frmLic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Parts appear in the order Major.Minor.MinorRevision.Build.
        lblAppVersion.Text = "Program version: " & My.Application.Info.Version.Major.ToString & _
            "." & My.Application.Info.Version.Minor.ToString & "." & My.Application.Info.Version.MinorRevision.ToString & _
            "." & My.Application.Info.Version.Build.ToString

        Dim txtLicense As String = RegistryReadSetting("License", "", False)

        ' 19 is four groups of four plus three dashes. For example, "ABCD-EFGH-IJKL-MNOP" has
        ' dashes at indexes 4, 9 and 14, and its groups start at 0, 5, 10 and 15.
        If Len(Trim(txtLicense)) = 19 Then
            If txtLicense.Substring(4, 1) = "-" And txtLicense.Substring(9, 1) = "-" And _
                txtLicense.Substring(14, 1) = "-" Then

                lblLicInfo.Text = "This program is licensed." & vbNewLine & _
                    "Under licensing terms and conditions this license number can be used on 1 computer only."
                txtLic1.Text = txtLicense.Substring(0, 4)
                txtLic2.Text = txtLicense.Substring(5, 4)
                txtLic3.Text = txtLicense.Substring(10, 4)
                txtLic4.Text = txtLicense.Substring(15, 4)
            Else
                lblLicInfo.Text = "This program is a trial version for evaluation purposes only." & vbNewLine & _
                    "The trial version loads sample data and does not allow the user to load their own data file." & _
                    vbNewLine & _
                    "Please visit [Veldeno.com] to obtain a valid license key."
            End If

        Else
            lblLicInfo.Text = "This program is a trial version for evaluation purposes only." & vbNewLine & _
                "The trial version loads sample data and does not allow the user to load their own data file." & _
                vbNewLine & _
                "Please visit [Veldeno.com] to obtain a valid license key."
        End If

    End Sub

    Private Sub cmdUpdateLic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateLic.Click

        Dim txtLic As String = ""
        ' Only blank boxes are rejected here; the length of each group is left to CheckLicense on
        ' the joined key.
        If Len(Trim(txtLic1.Text)) = 0 Or Len(Trim(txtLic2.Text)) = 0 Or _
            Len(Trim(txtLic3.Text)) = 0 Or Len(Trim(txtLic4.Text)) = 0 Then
            MsgBox("All text boxes must contain 4 numbers/letters!", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            txtLic = txtLic1.Text & "-" & txtLic2.Text & "-" & txtLic3.Text & "-" & txtLic4.Text
            If CheckLicense(txtLic) = True Then
                MsgBox("License number validation - Ok.", MsgBoxStyle.Information)
                Me.Close()
            Else
                MsgBox("Invalid license.", MsgBoxStyle.Exclamation)
            End If

        End If

    End Sub

    Private Sub HandleKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLic2.KeyPress, txtLic1.KeyPress, txtLic4.KeyPress, txtLic3.KeyPress
        ' The lower-case key is swallowed and its upper-case form is re-sent through SendKeys, so
        ' it arrives as a new keypress that passes this check.
        If [Char].IsLower(e.KeyChar) Then
            e.Handled = True
            System.Windows.Forms.SendKeys.Send([Char].ToUpper(e.KeyChar))
        End If
    End Sub

End Class
