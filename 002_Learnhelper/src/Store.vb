Imports System.Net

''' <summary>
''' Talks to a store server whose URL comes from a template in the settings: it fetches category and
''' product lists, downloads a chosen product file and uploads a local file, each on a background
''' thread. All three public entry points share one thread field. Each starts its worker only when
''' no earlier worker is alive, and otherwise ignores the call. The category fetch refills the
''' public lists and the private Downloads map, and DownloadProduct looks products up in that map by
''' name, so categories must be fetched before a download. Worker errors are shown in a message box
''' and not rethrown.
''' </summary>
Public Class Store

	Dim StoreThread As Threading.Thread
	Dim StoreClient As WebClient

	''' <summary>
	''' Country, School and Level start from the saved user settings and Subject from a placeholder;
	''' all four are sent to the server as filters on each category fetch and upload.
	''' </summary>
	Public Country As String = My.Settings.UserCountry
	Public School As String = My.Settings.UserSchool
	Public Level As String = My.Settings.UserLevel
	Public Subject As String = "bitte wählen"

	Public Countries As New List(Of String)
	Public Schools As New List(Of String)
	Public Levels As New List(Of String)
	Public Subjects As New List(Of String)
	Public Products As New List(Of String)

	''' <summary>
	''' Maps each trimmed product name to its "download" attribute. Only the category fetch fills
	''' it, and a repeated product name makes Add throw, which ends in the catch.
	''' </summary>
	Dim Downloads As New Dictionary(Of String, String)
	Public Descriptions As New Dictionary(Of String, String)

	Public Event GotCategories()

	''' <summary>
	''' Ruft die Store-Kategorien ab.
	''' </summary>
	Public Sub GetStoreCategories()
		If StoreThread Is Nothing Then
			StoreThread = New Threading.Thread(AddressOf GetStoreCategoriesStart)
		End If
		' A worker that is still running causes this request to be dropped. The check above only
		' ensures IsAlive is never read on Nothing. The filter values are copied into an array
		' now, so changing them later does not affect this fetch.
		If Not StoreThread.IsAlive Then
			StoreThread = Nothing
			StoreThread = New Threading.Thread(AddressOf GetStoreCategoriesStart)
			StoreThread.Start(New String() {Country, School, Level, Subject})
		End If
	End Sub
	Private Sub GetStoreCategoriesStart(Categories As String())
		Try
			If StoreClient Is Nothing Then
				StoreClient = New WebClient()
			End If
			' After all placeholders are filled, every "%" left in the URL, including any inside
			' substituted values, becomes "%25"; a level of "5%" is sent as "5%25".
			Dim result As String = StoreClient.DownloadString(My.Settings.StoreServer.Replace("%ACTION%", "getcategories").Replace("%VERSION%", My.Application.Info.Version.ToString()).Replace("%PCNAME%", My.Computer.Name).Replace("%USERNAME%", My.User.Name).Replace("%COUNTRY%", Categories(0)).Replace("%SCHOOL%", Categories(1)).Replace("%LEVEL%", Categories(2)).Replace("%SUBJECT%", Categories(3)).Replace("%", "%25"))

			Dim StoreXML As New Xml.XmlDocument
			StoreXML.LoadXml(result)

			' Clearing happens only after download and parsing succeed, so a failed request keeps
			' the old lists. A failure further down leaves them partly filled.
			Countries.Clear()
			Schools.Clear()
			Levels.Clear()
			Subjects.Clear()
			Products.Clear()
			Downloads.Clear()
			Descriptions.Clear()

			Dim CategoryElement As Xml.XmlElement
			Dim CategoryList As Xml.XmlNodeList
			Dim CategoryChildElement As Xml.XmlElement

			' Each section is read under the first Store element. If a section is missing, the
			' index yields Nothing, the next call throws, and the catch runs.
			CategoryElement = StoreXML.GetElementsByTagName("Store")(0)
			CategoryElement = CategoryElement.GetElementsByTagName("Countries")(0)
			CategoryList = CategoryElement.GetElementsByTagName("Country")
			For Each CategoryChildElement In CategoryList
				Countries.Add(CategoryChildElement.InnerText.Trim())
			Next

			CategoryElement = StoreXML.GetElementsByTagName("Store")(0)
			CategoryElement = CategoryElement.GetElementsByTagName("Schools")(0)
			CategoryList = CategoryElement.GetElementsByTagName("School")
			For Each CategoryChildElement In CategoryList
				Schools.Add(CategoryChildElement.InnerText.Trim())
			Next

			CategoryElement = StoreXML.GetElementsByTagName("Store")(0)
			CategoryElement = CategoryElement.GetElementsByTagName("Levels")(0)
			CategoryList = CategoryElement.GetElementsByTagName("Level")
			For Each CategoryChildElement In CategoryList
				Levels.Add(CategoryChildElement.InnerText.Trim())
			Next

			CategoryElement = StoreXML.GetElementsByTagName("Store")(0)
			CategoryElement = CategoryElement.GetElementsByTagName("Subjects")(0)
			CategoryList = CategoryElement.GetElementsByTagName("Subject")
			For Each CategoryChildElement In CategoryList
				Subjects.Add(CategoryChildElement.InnerText.Trim())
			Next

			CategoryElement = StoreXML.GetElementsByTagName("Store")(0)
			CategoryElement = CategoryElement.GetElementsByTagName("Products")(0)
			CategoryList = CategoryElement.GetElementsByTagName("Product")
			For Each CategoryChildElement In CategoryList
				Products.Add(CategoryChildElement.InnerText.Trim())
				Downloads.Add(CategoryChildElement.InnerText.Trim(), CategoryChildElement.GetAttribute("download").Trim())
				Descriptions.Add(CategoryChildElement.InnerText.Trim(), "(von: " & CategoryChildElement.GetAttribute("author") & ")" & vbNewLine & CategoryChildElement.GetAttribute("description").Trim())
			Next

			' The event is raised on the worker thread, so handlers run there as well.
			RaiseEvent GotCategories()
		Catch ex As Exception
			MsgBox("LH-Store-Server nicht verfügbar")
		End Try

	End Sub

	''' <summary>
	''' Lädt ein Produkt herunter.
	''' </summary>
	''' <param name="Product">Zu ladendes Produkt</param>
	Public Sub DownloadProduct(Product As String)
		If StoreThread Is Nothing Then
			StoreThread = New Threading.Thread(AddressOf DownloadProductStart)
		End If
		If Not StoreThread.IsAlive Then
			StoreThread = Nothing
			StoreThread = New Threading.Thread(AddressOf DownloadProductStart)
			StoreThread.Start(Product)
		End If
	End Sub
	Private Sub DownloadProductStart(Product As String)
		Try
			If StoreClient Is Nothing Then
				StoreClient = New WebClient()
			End If
			' The product must be in the latest fetched list, or the lookup throws and the catch
			' runs. The file is first saved under the temporary name dlfile.dl.
			StoreClient.DownloadFile(Downloads(Product), My.Settings.FileLocation & "\dlfile.dl")
			Dim FileName As String = Product
			Dim FileExtension As String = ".lh"
			' On a name clash the first free numbered suffix is used: if Math.lh and Math_1.lh
			' exist, the file becomes Math_2.lh.
			If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & FileName & FileExtension) Then
				Dim i As Integer = 1
				While My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & FileName & "_" & i & FileExtension)
					i += 1
				End While
				FileName = FileName & "_" & i
			End If
			' RenameFile takes only the new name, so the file stays in FileLocation.
			My.Computer.FileSystem.RenameFile(My.Settings.FileLocation & "\dlfile.dl", FileName & FileExtension)

			Statistic.WriteMixedStat("Store: " & Product & " downloaded")

			MsgBox(Product & " erfolgreich heruntergeladen.")
		Catch ex As Exception
			MsgBox("LH-Store-Server nicht verfügbar")
		End Try
	End Sub

	''' <summary>
	''' Lädt ein Produkt zum Store hoch.
	''' </summary>
	''' <param name="Product">Name der Product-Datei, die hochgeladen werden soll ohne Endung</param>
	''' <param name="Name">Name, Name des Produkts</param>
	Public Sub UploadProduct(Product As String, Name As String)
		If StoreThread Is Nothing Then
			StoreThread = New Threading.Thread(AddressOf UploadProductStart)
		End If
		If Not StoreThread.IsAlive Then
			StoreThread = Nothing
			StoreThread = New Threading.Thread(AddressOf UploadProductStart)
			' The description prompt runs on the calling thread and appears only when no worker is
			' running. Array slots: 0 file name, 1 product name, 2–5 filters, 6 description.
			StoreThread.Start(New String() {Product, Name, Country, School, Level, Subject, InputBox("Beschreibung der Datei" & vbNewLine & "bzw. Bemerkung für die Überprüfungsstelle")})
		End If
	End Sub
	Private Sub UploadProductStart(ProductInfo As String())
		Try
			If StoreClient Is Nothing Then
				StoreClient = New WebClient()
			End If
			' Each value is escaped for the query; a "%" in it is sent as "PROC".
			Dim Wert = Function(Text As String) Uri.EscapeDataString(Text.Replace("%", "PROC"))
			StoreClient.UploadFile(My.Settings.StoreServer.Replace("%ACTION%", "uploadfile").Replace("%VERSION%", Wert(My.Application.Info.Version.ToString())).Replace("%PCNAME%", Wert(My.Computer.Name)).Replace("%USERNAME%", Wert(My.User.Name)).Replace("%COUNTRY%", Wert(ProductInfo(2))).Replace("%SCHOOL%", Wert(ProductInfo(3))).Replace("%LEVEL%", Wert(ProductInfo(4))).Replace("%SUBJECT%", Wert(ProductInfo(5))).Replace("%NAME%", Wert(ProductInfo(1))).Replace("%AUTHOR%", Wert(My.Settings.UserAuthorName)).Replace("%DESCRIPTION%", Wert(ProductInfo(6))), My.Settings.FileLocation & "\" & ProductInfo(0) & ".lh")

			MsgBox(ProductInfo(0) & " erfolgreich hochgeladen. Die Datei wird nun geprüft.")
			Statistic.WriteMixedStat("Store: " & ProductInfo(1) & " uploaded")
		Catch ex As Exception
			MsgBox("LH-Store-Server nicht verfügbar")
		End Try
	End Sub

End Class
