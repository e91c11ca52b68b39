''' <summary>
''' Fills the splash labels on load: the title falls back to the assembly name without its extension
''' when the application title is empty, and the version label's design-time text is used as a
''' format string for the major and minor numbers. From November through February the background
''' switches to a winter image with white text on black. Short greetings are appended from 23 to 26
''' December and on 31 December and 1 January. The form closes at once when the program received
''' command-line arguments or the StatAccepted setting is False.
''' </summary>
Public NotInheritable Class SplashScreen

    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Legen Sie Text der Anzeige des Textes in die verschiedenen Labels.

        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        Copyright.Text = My.Application.Info.Copyright

        If Now.Month <= 2 Or Now.Month >= 11 Then
            MainLayoutPanel.BackgroundImage = My.Resources.IconWinter
            Me.BackColor = Color.Black
            Me.ForeColor = Color.White
        End If

        If Now.Month = 12 And Now.Day >= 23 And Now.Day <= 26 Then
            Version.Text &= " - Merry Christmas!"
        End If

        If (Now.Month = 12 And Now.Day = 31) Or (Now.Month = 1 And Now.Day = 1) Then
            Version.Text &= " - Happy New Year!"
        End If

        If My.Application.CommandLineArgs.Count > 0 Or My.Settings.StatAccepted = False Then
            Close()
        End If
    End Sub

End Class
