Partial Public NotInheritable Class SplashScreen1

    ''' <summary>
    ''' The designer leaves placeholder texts for this handler to replace. Version.Text must still
    ''' hold its {0}..{3} slots when this runs, because the formatted result overwrites the pattern.
    ''' </summary>
    Private Sub SplashScreen1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set ApplicationTitle to the name you configured for your application.
        '     Normally, if you are using the Microsoft Visual Basic Splash Screen template, there is already
        '     code in the Main sub for setting the name of your application.  In that case, the ApplicationTitle 
        '     will already be set to the correct name and you won't need to set it using the code below.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ' Without a title, the assembly name is used. GetFileNameWithoutExtension drops
            ' everything after the last dot, so a name like "JalvaRio.Doc" would show as "JalvaRio".
            ApplicationTitle.Text = IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        ' Set Version to the version number for your application.
        '     This is documented in "Application Settings for Visual Basic Projects"
        '     at http://msdn2.microsoft.com/en-us/library/ms246909.aspx
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, _
                            My.Application.Info.Version.Minor, _
                            My.Application.Info.Version.Build, _
                            My.Application.Info.Version.Revision)


        ' Copyright info is available in the My.Application.Info assembly info object.
        '     (Project -> Properties -> Application -> Assembly Information). 
        '     However, because the copyright message data type is a multi-line text 
        '     string (which isn't handled in the Splash screen info dialogue very well), 
        '     we set the Splash screen copyright text here, in code.
        Copyright.Text = "Copyright: " & My.Application.Info.Copyright
    End Sub

End Class
