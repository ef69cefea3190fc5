' Activation-key dialog opened from the license form, which stays disabled while it is open.
' Cancel and handle destruction both hide it and re-enable that form. Submit recomputes the
' expected key with MyDes from the entered license number and the serial of physical drive 0. On a
' match both values go to the registry and the main form is enabled.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports Microsoft.Win32

Public Class KeyForm

    ''' <summary>
    ''' Closing the window also re-enables the license form, so it is never left disabled.
    ''' </summary>
    Private Sub KeyForm_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleDestroyed
        Me.Visible = False
        ModuleDOS.myLicense.Enabled = True
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Visible = False
        ModuleDOS.myLicense.Enabled = True
    End Sub

    Private Sub Submit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Submit.Click

        Dim myKey As String = Nothing
        Dim SerialNumber As String = Nothing
        Dim Lic As String = Nothing
        Dim myTmpKey As String = Nothing

        Lic = ModuleDOS.myLicense.LicenceNumber.Text
        myKey = Me.Key.Text
        SerialNumber = GetPhysicalDriveSerialNumber(0, False)
        ' The key is valid only when it equals this value exactly, so it depends on this machine's
        ' drive serial.
        myTmpKey = MyDes(Lic, SerialNumber, 1)

        If myKey = myTmpKey Then
            ' License and key are stored under HKEY_CURRENT_USER, so they apply only to the
            ' current Windows user.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\TranslateWP", "License", Lic)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\TranslateWP", "Key", myKey)
            Me.Visible = False
            ModuleDOS.myLicense.Visible = False
            ModuleDOS.myInitForm.Enabled = True
        Else
            myWarningMsgBox("Invalid Key")
        End If

    End Sub
End Class
