''' <summary>
''' A license-renewal dialog that shows the current license and its maintenance end date on load,
''' opens the payment setting on request, and validates a newly entered license number. If the
''' number is valid, it hides itself, restores myInitForm and rechecks maintenance. If not, it
''' re-enables itself for another try. Cancel switches the program to demo mode through the same
''' routine the HandleDestroyed event runs, then shows the demo info form.
''' </summary>
Public Class RenewLicense

    Private Sub RenewLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles RenewLinkLabel.LinkClicked
        ' The Payment setting is started as a process file name, and disposing the Process object
        ' afterwards does not stop what it launched.
        Dim myProcess As New Process
        myProcess.StartInfo.FileName = My.Settings.Payment
        myProcess.Start()
        myProcess.Dispose()
    End Sub


    Private Sub RenewLicense_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ExistingLicenseTextBox.Text = GLicense
        ExpirationDateLabel.Text = Gendmaintenancedate
    End Sub

    Private Sub Submit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Submit.Click
        ' The form stays disabled during and after a successful check, so only the failure branch
        ' re-enables it.
        Me.Enabled = False
        If LibCommon.CheckLicense(LicenceNumber.Text) Then
            Me.Visible = False
            myInitForm.Enabled = True
            myInitForm.WindowState = FormWindowState.Normal
            myInitForm.TopLevel = True
            If CheckMaintenance(True) Then
                myInfoMsgBox("Congratulations, your new license has been validated")
            Else
                ' Only the "expired" cause gets a response, a fresh renewal dialog; any other
                ' cause ends silently.
                Select Case GLicenseKoCause
                    Case "expired"
                        Dim myNag As New RenewLicense
                        myNag.Visible = True

                End Select
            End If
        Else

            myInfoMsgBox("Sorry, this License is not Valid" & vbNewLine & "You can get one here: www.license-shop.example")
            Me.Enabled = True

        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click

        License_HandleDestroyed(sender, e)

        Me.Visible = False
        Dim myNag As New FormDemoVersionInfo
        myNag.Visible = True
        Exit Sub
    End Sub

    Private Sub License_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleDestroyed

        ' The demo flag, title suffix and translator selection are set here, so both Cancel and
        ' handle destruction lead to demo mode.
        DEMO_VERSION = 1
        myInitForm.Text = myInitForm.Text & " (DEMO VERSION)"

        myInitForm.Enabled = True

        myInitForm.ComboBoxTranslator.SelectedIndex = 2
    End Sub


    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Application.Exit()
        Exit Sub
    End Sub
End Class
