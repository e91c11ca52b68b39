''' <summary>
''' Lets the user browse categorized products and download one, or pick a local file and upload it.
''' Load creates the Store and asks it for categories, showing a progress bar. When the Store raises
''' GotCategories, the refill is marshalled onto the form's thread. It reloads the four category
''' boxes and the product list. Changing a category box writes the value back to the Store (and for
''' three of them to user settings) and requests the categories again. Tab 0 is the download view
''' and any other tab is the upload view, which shows local files.
''' </summary>
Public Class StoreWnd
    Delegate Sub NoArgs()
    ''' <summary>
    ''' Declared WithEvents so the GotCategories handler below is wired up once Load assigns the
    ''' instance.
    ''' </summary>
    WithEvents StoreServer As Store
    Private Sub StoreWnd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StoreServer = New Store
        FillComboBoxes()
    End Sub

    Private Sub StoreWnd_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.F1 Then
            Help.Zeige("Store")
        End If
    End Sub

    Public Sub FillComboBoxes()
        ' Fetching runs only on the download tab. On the upload tab, changing a category box
        ' updates the Store but starts no refresh.
        If TabControl1.SelectedIndex = 0 Then
            StoreServer.GetStoreCategories()
            Label5.Visible = True
            ProgressBar1.Visible = True
        End If
    End Sub

    Public Sub StoreServer_GotCategories() Handles StoreServer.GotCategories
        ' Invoke runs the refill on the form's UI thread, whichever thread raised the event,
        ' because the controls may only be touched there.
        Me.Invoke(New NoArgs(AddressOf FillComboBoxesDone))
    End Sub
    Public Sub FillComboBoxesDone()
        ComboBoxCountry.Items.Clear()
        ComboBoxSchool.Items.Clear()
        ComboBoxLevel.Items.Clear()
        ComboBoxSubject.Items.Clear()
        ListBoxProducts.Items.Clear()

        ComboBoxCountry.Items.AddRange(StoreServer.Countries.ToArray())
        ComboBoxSchool.Items.AddRange(StoreServer.Schools.ToArray())
        ComboBoxLevel.Items.AddRange(StoreServer.Levels.ToArray())
        ComboBoxSubject.Items.AddRange(StoreServer.Subjects.ToArray())
        ' Store products are shown only on the download tab; the upload tab lists local .lh files
        ' instead.
        If TabControl1.SelectedIndex = 0 Then
            ListBoxProducts.Items.AddRange(StoreServer.Products.ToArray())
            LabelDescription.Text = "Beschreibung"
        Else
            FillFileList()
        End If

        ' Puts each box's text back to the Store's current selection, because the Items.Clear
        ' calls above emptied the selections.
        ComboBoxCountry.Text = StoreServer.Country
        ComboBoxSchool.Text = StoreServer.School
        ComboBoxLevel.Text = StoreServer.Level
        ComboBoxSubject.Text = StoreServer.Subject

        Label5.Visible = False
        ProgressBar1.Visible = False
    End Sub

    Sub FillFileList()
        ListBoxProducts.Items.Clear()
        For Each foundfile As String In My.Computer.FileSystem.GetFiles(My.Settings.FileLocation)
            ' Strips the folder and one separator from the full path. For a FileLocation of C:\lh,
            ' the file C:\lh\Math.lh becomes Math.lh and is listed as Math.
            Dim name As String = foundfile.Substring(My.Settings.FileLocation.Length + 1)
            ' The match is case-sensitive, so a file ending in .LH is not listed.
            If name.EndsWith(".lh") Then ListBoxProducts.Items.Add(IO.Path.GetFileNameWithoutExtension(name))
        Next
    End Sub

    Private Sub ComboBoxCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCountry.SelectedIndexChanged
        StoreServer.Country = ComboBoxCountry.Text
        My.Settings.UserCountry = ComboBoxCountry.Text
        FillComboBoxes()
    End Sub

    Private Sub ComboBoxSchool_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSchool.SelectedIndexChanged
        StoreServer.School = ComboBoxSchool.Text
        My.Settings.UserSchool = ComboBoxSchool.Text
        FillComboBoxes()
    End Sub

    Private Sub ComboBoxLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLevel.SelectedIndexChanged
        StoreServer.Level = ComboBoxLevel.Text
        My.Settings.UserLevel = ComboBoxLevel.Text
        FillComboBoxes()
    End Sub

    Private Sub ComboBoxSubject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSubject.SelectedIndexChanged
        StoreServer.Subject = ComboBoxSubject.Text
        FillComboBoxes()
    End Sub

    Private Sub ListBoxProducts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxProducts.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            ' Uses the selected product's name as the key into the Store's description table.
            LabelDescription.Text = StoreServer.Descriptions(ListBoxProducts.Text)
        Else
            ' Offers the file name as the default upload name; the user can still edit it.
            TextBoxName.Text = ListBoxProducts.Text
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TabControl1.SelectedIndex = 0 Then
            StoreServer.DownloadProduct(ListBoxProducts.Text)
        Else
            ' Copies the boxes into the Store just before uploading, so the upload is tagged with
            ' the categories shown at the moment of the click.
            StoreServer.Country = ComboBoxCountry.Text
            StoreServer.School = ComboBoxSchool.Text
            StoreServer.Level = ComboBoxLevel.Text
            StoreServer.Subject = ComboBoxSubject.Text
            StoreServer.UploadProduct(ListBoxProducts.Text, TextBoxName.Text)
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TabControl1.SelectedIndex = 0 Then
            Button1.Text = "Herunterladen"
            LabelDescription.Text = "Beschreibung:"
            TextBoxName.Visible = False
            ListBoxProducts.Items.Clear()
        Else
            Button1.Text = "Hochladen"
            LabelDescription.Text = "Datei auswählen" & vbCrLf & vbCrLf & "Name:"
            TextBoxName.Visible = True
            FillFileList()
        End If
    End Sub

    ''' <summary>
    ''' Switches the button, label and name box between download and upload modes. Download mode
    ''' empties the list until categories are fetched again; upload mode fills it with local files.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            Button1.Text = "Herunterladen"
            LabelDescription.Text = "Beschreibung:"
            TextBoxName.Visible = False
            ListBoxProducts.Items.Clear()
        Else
            Button1.Text = "Hochladen"
            LabelDescription.Text = "Datei auswählen" & vbCrLf & vbCrLf & "Name:"
            TextBoxName.Visible = True
            FillFileList()
        End If
    End Sub
End Class
