Public Class License

    Private Sub Submit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Submit.Click
        ' Blocks repeat submits during the check; only a rejected number re-enables the form.
        Me.Enabled = False
        If LibCommon.CheckLicense(LicenceNumber.Text) Then
            Me.Visible = False
            myInitForm.Enabled = True
        ElseIf Not Me.IsDisposed Then   ' disposed: the server refused the number and MyGetKey ended the program
            myInfoMsgBox("Sorry, this License is not Valid" & vbNewLine & "You can get one here: www.license-shop.example")
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' KeyForm enables this form again when it closes.
    ''' </summary>
    Private Sub KeyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyButton.Click
        Me.Enabled = False
        ModuleDOS.myKeyForm.Visible = True
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click

        License_HandleDestroyed(sender, e)

        Me.Visible = False
        Dim myNag As New FormDemoVersionInfo
        myNag.Visible = True
    End Sub

    ''' <summary>
    ''' Also the HandleDestroyed handler, so closing this form enters demo mode as Cancel does.
    ''' </summary>
    Private Sub License_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleDestroyed
        If myInitForm.IsDisposed Then Exit Sub   ' the program is ending (Application.Exit)

        DEMO_VERSION = 1
        myInitForm.Text = myInitForm.Text & " (DEMO VERSION)"

        myInitForm.Enabled = True

        myInitForm.ComboBoxTranslator.SelectedIndex = 2
    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Application.Exit()
    End Sub

End Class
