' Fills the About dialog from the assembly's application info when it loads, and adds seasonal
' touches: a winter icon with a black background and white text from November to February, and
' greeting lines in the title and description around Christmas and New Year. The OK button only
' closes the form.
Imports System.IO

Public NotInheritable Class AboutBox

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        Dim applicationTitle As String
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            ' Without a title attribute, the assembly name minus its extension becomes the window
            ' title.
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("Info {0}", applicationTitle)
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        ' Version.ToString gives the full assembly version, e.g. 1.0.0.0.
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description

        ' Change icon during winter
        If Now.Month <= 2 Or Now.Month >= 11 Then
            ' Months 1, 2, 11 and 12 count as winter.
            LogoPictureBox.Image = My.Resources.IconWinter
            Me.BackColor = Color.Black
            Me.ForeColor = Color.White
        End If

        ' Merry Christmas
        If Now.Month = 12 And Now.Day >= 23 And Now.Day <= 26 And Not Me.Text.EndsWith("!") Then
            Me.Text = Me.Text & " - Merry Christmas!"
            Me.TextBoxDescription.Text += vbCrLf & "Merry Christmas!"
        End If

        ' Happy New Year
        If (Now.Month = 12 And Now.Day = 31) Or (Now.Month = 1 And Now.Day = 1) And Not Me.Text.EndsWith("!") Then
            Me.Text = Me.Text & " - Happy New Year!"
            Me.TextBoxDescription.Text += vbCrLf & "Happy New Year!"
        End If
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
