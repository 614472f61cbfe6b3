' Builds the live results web site: an index page with its stylesheet and refresh script, and
' result fragment pages p1.html, p2.html and so on that the index loads into its "result" block.
' GenererPageIndex writes the index. GenererPageHTML takes ranked rows and writes the fragments,
' and EcrireClassement renders each fragment as a table from a column model that
' LireModeleColonneInternet reads or builds from defaults. In Enduro mode,
' CalculerClassementEnduro first merges the passages of several imported courses into a
' per-category ranking, and GenererPageHTML splits those rows into one page per category. The
' public fields hold the settings that drive these steps, and ObtenirCaractereSpeciauxHTML must
' fill the shared entity table before any text is escaped.
Imports Syvivex.MyTrace

''' <summary>
''' Public fields are the settings written by XML serialization; the two XmlIgnore members are left
''' out, and the shared entity table is rebuilt at run time.
''' </summary>
<Serializable()> _
Public Class LiveInternet
	Public ServeurFTP As FTP.ConnexionFTP
	Public FichierDestination As String
	Public FrequenceEnvoi As Integer
	''' <summary>
	''' When True, the index keeps only the menu and the result block, wrapped in
	''' CodeAvantClassement and CodeApresClassement instead of the generated head, styles and
	''' script.
	''' </summary>
	Public ActiverModeExpert As Boolean
	Public AfficherCouleursCategorie As Boolean
	''' <summary>
	''' Number of the newest shared messages EcrireClassement prints under the table; with 0 the
	''' message paragraph is still written, but empty.
	''' </summary>
	Public NombreMessages As Integer
	Public Langue As String
	''' <summary>
	''' Model names without folder or ".xml"; EcrireClassement joins each one with its model folder,
	''' so "Standard" for MT is read as the MT folder, a backslash and Standard.xml.
	''' </summary>
	Public ModelesMTParDefaut As String
	Public ModelesMT3ParDefaut As String
	Public ModelesNTParDefaut As String
	Public ModelesDistanceParDefaut As String
	Public TitrePage As String
	Public ActiverFrequenceActualisation As Boolean
	''' <summary>
	''' Milliseconds between refreshes of the result block in the browser script. Page rotation uses
	''' three times this value, so the default 30000 gives a 30 s refresh and 90 s per category.
	''' </summary>
	Public FrequenceActualisation As Integer
	Public ImageEntete As String
	Public LienImageEntete As String
	Public ImagePiedPage As String
	Public LienImagePiedPage As String
	Public TitreClassement As String
	''' <summary>
	''' Raw HTML written in expert mode before and after the ranking block of the index, in place of
	''' the generated document head and closing tags.
	''' </summary>
	Public CodeAvantClassement As String
	Public CodeApresClassement As String
	''' <summary>
	''' Switches to one page per category, with an extra column for each entry of
	''' ListeImportCourseFTP and rankings built by CalculerClassementEnduro from FichierConcurrent.
	''' </summary>
	Public ActiverLiveInternetEnduro As Boolean
	Public FichierConcurrent As String
	Public ServeurEnduroFTP As FTP.ConnexionFTP
	''' <summary>
	''' One entry per imported special; its index plus one is the number of the Info column that
	''' holds that special's time and rank.
	''' </summary>
	Public ListeImportCourseFTP() As ParamImportCourseFTP
	Public ListeImportCourseUniqueFTP() As String
	''' <summary>
	''' Character to HTML entity map, shared by all instances; it stays Nothing until
	''' ObtenirCaractereSpeciauxHTML runs.
	''' </summary>
	<Xml.Serialization.XmlIgnore()> _
	Public Shared htCaractereSpeciauxHTML As Generic.Dictionary(Of Char, String)
	''' <summary>
	''' Marked XmlIgnore, so it is not saved with the other settings and comes back False after a
	''' load.
	''' </summary>
	<Xml.Serialization.XmlIgnore()> _
	Public ActiverLiveInternet As Boolean


	''' <summary>
	''' Defaults for a new settings object; XML deserialization then sets the stored values over
	''' them.
	''' </summary>
	Public Sub New()
		' The FTP fields are set member by member without New, which only works because
		' ConnexionFTP is a value type; a reference type would still be Nothing here.
		Me.ServeurFTP.Hote = ""
		Me.ServeurFTP.Port = 21
		Me.ServeurFTP.UtiliserModePassif = True
		Me.ServeurFTP.Utilisateur = ""
		Me.ServeurFTP.MotDePasse = ""
		Me.ServeurFTP.RepertoireDestination = "/"
		Me.ServeurFTP.TimeOut = 15
		Me.FichierDestination = "live.html"
		Me.FrequenceEnvoi = 30000
		Me.ActiverModeExpert = False
		Me.AfficherCouleursCategorie = False
		Me.NombreMessages = 3
		Me.Langue = ""
		Me.ModelesMTParDefaut = ""
		Me.ModelesMT3ParDefaut = ""
		Me.ModelesNTParDefaut = ""
		Me.ModelesDistanceParDefaut = ""
		Me.TitrePage = "Live Internet"
		Me.ActiverFrequenceActualisation = True
		Me.FrequenceActualisation = 30000
		Me.ImageEntete = ""
		Me.LienImageEntete = ""
		Me.ImagePiedPage = ""
		Me.LienImagePiedPage = ""
		Me.TitreClassement = ""
		Me.CodeAvantClassement = ""
		Me.CodeApresClassement = ""
		Me.ActiverLiveInternetEnduro = False
		Me.FichierConcurrent = ""
		Me.ServeurEnduroFTP.Hote = ""
		Me.ServeurEnduroFTP.Port = 21
		Me.ServeurEnduroFTP.UtiliserModePassif = True
		Me.ServeurEnduroFTP.Utilisateur = ""
		Me.ServeurEnduroFTP.MotDePasse = ""
		Me.ServeurEnduroFTP.RepertoireDestination = "/"
		Me.ServeurEnduroFTP.TimeOut = 15
		' Left as Nothing: the Enduro code reads Length on ListeImportCourseFTP without a check,
		' so it must be filled before that mode is used.
		Me.ListeImportCourseFTP = Nothing
		Me.ListeImportCourseUniqueFTP = Nothing
	End Sub

	''' <summary>
	''' Loads a saved column model and falls back to built-in defaults when the read yields Nothing.
	''' EcrireClassement and EcrireClassementCategorie pass paths built as model folder, backslash,
	''' model name and ".xml", and the folder test below relies on that.
	''' </summary>
	Public Shared Function LireModeleColonneInternet(ByVal fichier As String) As DataGridViewConcurrent.PoliceTexte()
		Dim MonModeleColonneTemp As DataGridViewConcurrent.PoliceTexte() = CType(XmlSerialiser.Lire(fichier, GetType(DataGridViewConcurrent.PoliceTexte())), DataGridViewConcurrent.PoliceTexte())
		If MonModeleColonneTemp Is Nothing Then
			' The folder constants are full paths, so they are looked for in the full path of the
			' file. Each ends with its backslash, so BestLap does not match BestLap3. A path
			' matching none of them gets the Distance defaults.
			If fichier.IndexOf(Constantes.REPERTOIRE_MODELE_INTERNET_MT & "\") <> -1 Then
				MonModeleColonneTemp = GetDefaultModeleMT()
			ElseIf fichier.IndexOf(Constantes.REPERTOIRE_MODELE_INTERNET_MT3 & "\") <> -1 Then
				MonModeleColonneTemp = GetDefaultModeleMT3()
			ElseIf fichier.IndexOf(Constantes.REPERTOIRE_MODELE_INTERNET_NT & "\") <> -1 Then
				MonModeleColonneTemp = GetDefaultModeleNT()
			Else
				MonModeleColonneTemp = GetDefaultModeleDistance()
			End If
		End If

		Return MonModeleColonneTemp
	End Function
	''' <summary>
	''' Créer un fichier de modèle de colonnes pour la page Live Internet.
	''' </summary>
	''' <param name="fichier">Le nom du fichier modèle.</param>
	''' <param name="MonModeleColonnes">Les colonnes du modèle.</param>
	Public Shared Sub EcrireModeleColonneInternet(ByVal fichier As String, ByVal MonModeleColonnes() As DataGridViewConcurrent.PoliceTexte)
		' Counterpart of LireModeleColonneInternet: it saves the array through the same
		' XmlSerialiser, so it reads back with the array type used there.
		XmlSerialiser.Ecrire(fichier, MonModeleColonnes)
	End Sub
	''' <summary>
	''' Retourne un modèle avec des colonnes par défaut pour le Moto Trial.
	''' </summary>
	''' <returns>Les colonnes d'affichage du Moto Trial.</returns>
	Private Shared Function GetDefaultModeleMT() As DataGridViewConcurrent.PoliceTexte()
		' NomColonne and Largeur are parallel arrays read by the same index, so a shorter Largeur
		' would make the loop throw IndexOutOfRangeException. An empty NomFont makes
		' EcrireClassement take alignment from IntituleChamps, and Regular style means text rather
		' than an image. Widths here add up to 780.
		Dim NomColonne() As String = {"Position", "Numero", "Nom", "MeilleurTour", "Ecart1er", "TpsTour"}
		Dim Largeur() As Integer = {50, 50, 300, 140, 100, 140}

		Dim i As Integer
		Dim MonModele As Generic.List(Of DataGridViewConcurrent.PoliceTexte) = New Generic.List(Of DataGridViewConcurrent.PoliceTexte)
		Dim MaPolice As DataGridViewConcurrent.PoliceTexte

		' MaPolice is reused, but every field is reassigned before each Add, so nothing from the
		' previous column carries into the next.
		For i = 0 To NomColonne.Length - 1
			MaPolice.NomColonne = NomColonne(i)
			MaPolice.Largeur = Largeur(i)
			MaPolice.NomFont = ""
			MaPolice.CouleurFont = "White"
			MaPolice.TailleFont = 12
			MaPolice.StyleFont = FontStyle.Regular
			MonModele.Add(MaPolice)
		Next

		Return MonModele.ToArray
	End Function
	''' <summary>
	''' Retourne un modèle avec des colonnes par défaut pour le Moto Trial à 3 chronos.
	''' </summary>
	''' <returns>Les colonnes d'affichage du Moto Trial à 3 chronos.</returns>
	Private Shared Function GetDefaultModeleMT3() As DataGridViewConcurrent.PoliceTexte()
		' Average and three best laps give seven columns: 50 + 50 + 300 + 4 × 140 = 960.
		Dim NomColonne() As String = {"Position", "Numero", "Nom", "MoyenneMeilleurTour", "MeilleurTour", "MeilleurTour2e", "MeilleurTour3e"}
		Dim Largeur() As Integer = {50, 50, 300, 140, 140, 140, 140}

		Dim i As Integer
		Dim MonModele As Generic.List(Of DataGridViewConcurrent.PoliceTexte) = New Generic.List(Of DataGridViewConcurrent.PoliceTexte)
		Dim MaPolice As DataGridViewConcurrent.PoliceTexte

		For i = 0 To NomColonne.Length - 1
			MaPolice.NomColonne = NomColonne(i)
			MaPolice.Largeur = Largeur(i)
			MaPolice.NomFont = ""
			MaPolice.CouleurFont = "White"
			MaPolice.TailleFont = 12
			MaPolice.StyleFont = FontStyle.Regular
			MonModele.Add(MaPolice)
		Next

		Return MonModele.ToArray
	End Function
	''' <summary>
	''' Retourne un modèle avec des colonnes par défaut pour le Nombre de Tours.
	''' </summary>
	''' <returns>Les colonnes d'affichage du Nombre de Tours.</returns>
	Private Shared Function GetDefaultModeleNT() As DataGridViewConcurrent.PoliceTexte()
		' The name column is narrowed to 250 to make room for the lap count: 50 + 50 + 250 + 50 +
		' 100 + 140 + 140 = 780.
		Dim NomColonne() As String = {"Position", "Numero", "Nom", "NbTour", "Ecart1er", "TpsTour", "MeilleurTour"}
		Dim Largeur() As Integer = {50, 50, 250, 50, 100, 140, 140}

		Dim i As Integer
		Dim MonModele As Generic.List(Of DataGridViewConcurrent.PoliceTexte) = New Generic.List(Of DataGridViewConcurrent.PoliceTexte)
		Dim MaPolice As DataGridViewConcurrent.PoliceTexte

		For i = 0 To NomColonne.Length - 1
			MaPolice.NomColonne = NomColonne(i)
			MaPolice.Largeur = Largeur(i)
			MaPolice.NomFont = ""
			MaPolice.CouleurFont = "White"
			MaPolice.TailleFont = 12
			MaPolice.StyleFont = FontStyle.Regular
			MonModele.Add(MaPolice)
		Next

		Return MonModele.ToArray
	End Function
	''' <summary>
	''' Retourne un modèle avec des colonnes par défaut pour la Distance.
	''' </summary>
	''' <returns>Les colonnes d'affichage de la Distance.</returns>
	Private Shared Function GetDefaultModeleDistance() As DataGridViewConcurrent.PoliceTexte()
		' Same layout as the lap-count model with distance in place of laps, 80 wide, for a total
		' of 810.
		Dim NomColonne() As String = {"Position", "Numero", "Nom", "DistanceParcourue", "Ecart1er", "TpsTour", "MeilleurTour"}
		Dim Largeur() As Integer = {50, 50, 250, 80, 100, 140, 140}

		Dim i As Integer
		Dim MonModele As Generic.List(Of DataGridViewConcurrent.PoliceTexte) = New Generic.List(Of DataGridViewConcurrent.PoliceTexte)
		Dim MaPolice As DataGridViewConcurrent.PoliceTexte

		For i = 0 To NomColonne.Length - 1
			MaPolice.NomColonne = NomColonne(i)
			MaPolice.Largeur = Largeur(i)
			MaPolice.NomFont = ""
			MaPolice.CouleurFont = "White"
			MaPolice.TailleFont = 12
			MaPolice.StyleFont = FontStyle.Regular
			MonModele.Add(MaPolice)
		Next

		Return MonModele.ToArray
	End Function

	''' <summary>
	''' The index holds no results itself: its script loads the pN.html fragments written by
	''' GenererPageHTML into the "result" block. Any exception is logged and the writer is still
	''' closed, which can leave a partly written file.
	''' </summary>
	Public Sub GenererPageIndex()
		Dim swIndex As IO.StreamWriter = Nothing

		Dim ListeCategories() As String = Nothing

		Try
			' Opened with append False, so each call rewrites the file; the UTF8 encoding matches
			' the charset in the meta tag below.
			swIndex = New IO.StreamWriter(My.Application.Info.DirectoryPath & "\" & Me.FichierDestination, False, Text.Encoding.UTF8)

			Dim NbPage As Integer

			' Enduro gets one page per distinct category, read fresh from the competitor file. The
			' count becomes MaxNum in the script, so page rotation wraps after the last category.
			If Me.ActiverLiveInternetEnduro Then
				Dim MesConcurrents As New Concurrents(Fichiers.ObtenirFichierConcurrent(Me.FichierConcurrent))

				ListeCategories = MesConcurrents.GetChampsDistinct("Categorie", "")
				NbPage = ListeCategories.Length
			Else
				NbPage = 1
			End If

			' The ids and classes in this stylesheet (Title, Time, HeaderRow, OddRow, EvenRow,
			' Class1 to Class9, PitIn, PitOut, BestTime, BestTimeOverall, Message) are the ones
			' EcrireClassement writes into the fragments; renaming either side loses the styling.
			If Not Me.ActiverModeExpert Then
				swIndex.WriteLine("<!DOCTYPE html PUBLIC ""-//W3C//Dtd html 4.01 Transitional//EN"" ""http://www.w3c.org/tr/1999/REC-html401-19991224/loose.dtd"">")
				swIndex.WriteLine("<html>")
				swIndex.WriteLine("<head><title>" & RemplacerCaractereSpeciaux(Me.TitrePage) & "</title>")
				swIndex.WriteLine("<meta http-equiv=Content-Type content=""text/html; charset=utf-8"">")
				swIndex.WriteLine("<style type=""text/css"">" & vbCrLf & "<!--")
				swIndex.WriteLine("body {font-family: Verdana, Arial, Helvetica, sans-serif; font-size: 62.5%; text-align: center; margin: 1em; background-color: #000000;}")
				swIndex.WriteLine("img {border:0;}")
				swIndex.WriteLine("table {margin: 0 auto 0 auto; font-size: 1.1em; border-collapse: collapse;}")
				swIndex.WriteLine("td {vertical-align: middle; padding: 0 5px 0 5px;}")
				swIndex.WriteLine("td img {height: 1.5em;}")
				swIndex.WriteLine("#Menu a{margin: 0 10px; font-size: 1.4em; color: #0000FF;}")
				swIndex.WriteLine("#Title {font-size: 1.4em; font-weight: bold; color: #FFFFFF; margin: 0 0 0 0;}")
				swIndex.WriteLine("#Title img {height: 1.6em; vertical-align: bottom; margin: 0 1em 0 1em;}")
				swIndex.WriteLine("#ImageHeader {margin: 0 auto 1em auto;}")
				swIndex.WriteLine("#ImageFooter {margin: 1em auto 0 auto;}")
				swIndex.WriteLine("#Time {margin: 0 auto 0.5em auto; font-size: 1.4em; font-weight: bold; text-align: right;}")
				swIndex.WriteLine("#DayTime {color: #FFFF00; float: left}")
				swIndex.WriteLine("#ElapsedTime {color: #00FF00; margin-right: 1em}")
				swIndex.WriteLine("#RemainingTime {color: #FF0000;}")
				swIndex.WriteLine(".HeaderRow {font-weight: bold; background-color: #0000FF; color: #FFFFFF;}")
				swIndex.WriteLine(".OddRow {background-color: #111111; color: #FFFFFF;}")
				swIndex.WriteLine(".EvenRow {background-color: #000000; color: #FFFFFF;}")
				swIndex.WriteLine(".BestTimeOverall {color: #FF00FF; font-weight: bold;}")
				swIndex.WriteLine(".BestTime {color: #00FF00; font-weight: bold;}")
				swIndex.WriteLine(".PitIn {color: #FF0000; font-weight: bold;}")
				swIndex.WriteLine(".PitOut {color: #FFFF00; font-weight: bold;}")
				swIndex.WriteLine(".Class1 {border-style: solid; border-width: 0 3px 0 3px; border-color: #FF0000; padding: 0;}")
				swIndex.WriteLine(".Class2 {border-style: solid; border-width: 0 3px 0 3px; border-color: #00FF00; padding: 0;}")
				swIndex.WriteLine(".Class3 {border-style: solid; border-width: 0 3px 0 3px; border-color: #0000FF; padding: 0;}")
				swIndex.WriteLine(".Class4 {border-style: solid; border-width: 0 3px 0 3px; border-color: #FF00FF; padding: 0;}")
				swIndex.WriteLine(".Class5 {border-style: solid; border-width: 0 3px 0 3px; border-color: #FFFF00; padding: 0;}")
				swIndex.WriteLine(".Class6 {border-style: solid; border-width: 0 3px 0 3px; border-color: #0000FF; padding: 0;}")
				swIndex.WriteLine(".Class7 {border-style: solid; border-width: 0 3px 0 3px; border-color: #800080; padding: 0;}")
				swIndex.WriteLine(".Class8 {border-style: solid; border-width: 0 3px 0 3px; border-color: #808000; padding: 0;}")
				swIndex.WriteLine(".Class9 {border-style: solid; border-width: 0 3px 0 3px; border-color: #008080; padding: 0;}")
				swIndex.WriteLine("#ImageZoom { position:absolute; visibility:hidden; width:auto; height:auto; max-width:100%; max-height:100%; }")
				swIndex.WriteLine("#Message {color: #FFFF00; font-size: 1.1em; }")
				swIndex.WriteLine("-->" & vbCrLf & "</style>")

				' The script is written into the head so that Load exists when the body's onload
				' calls it.
				EcrireJavaScript(swIndex, NbPage)

				swIndex.WriteLine("</head>")
				' The first fragment loads as soon as the page is ready; Load then reschedules
				' itself, so the index is never reloaded.
				swIndex.WriteLine("<body onload=""Load('p1.html', 'result');"">")
				' Hidden image that AfficherImageZoom reuses for every picture cell the mouse
				' hovers.
				swIndex.WriteLine("<img id=""ImageZoom"" src=""#"" />")
			Else
				swIndex.WriteLine(Me.CodeAvantClassement)
			End If

			If Me.ActiverLiveInternetEnduro Then
				swIndex.WriteLine("<div id=""Menu"">")

				For i As Integer = 0 To ListeCategories.Length - 1
					' The i-th category links to p(i+1).html, while GenererPageHTML numbers its
					' files in the order categories appear in its rows. The labels match the pages
					' only when both orders agree, as with rows sorted by Categorie from
					' CalculerClassementEnduro.
					swIndex.WriteLine("<a href=""#"" onclick=""Load('p" & (i + 1).ToString & ".html', 'result')"">" & ListeCategories(i) & "</a>")
				Next

				swIndex.WriteLine("<form name=""Changement"">")
				' The form and checkbox names must stay as they are: Change() reads
				' document.forms["Changement"].chkChangement.checked.
				swIndex.WriteLine("<input type=""checkbox"" name=""chkChangement"" onclick=""Change()"" />" & My.Resources.lang.ChangementPages)
				swIndex.WriteLine("</form>")

				swIndex.WriteLine("</div>")
			End If

			' Target of every Load call; its content is replaced on each refresh.
			swIndex.WriteLine("<div id=""result""></div>")
			swIndex.WriteLine("<p><a href=""http://www.syvivex.com"" target=""_blank"" style=""text-decoration: none; color: #999999;""><br><br>" & My.Resources.lang.LogicielElite & " - www.syvivex.com</a></p>")

			If Not Me.ActiverModeExpert Then
				swIndex.WriteLine("</body>")
				swIndex.WriteLine("</html>")
			Else
				swIndex.WriteLine(Me.CodeApresClassement)
			End If
		Catch ex As Exception
			TraceApp.Ecrire(ex)
		Finally
			If swIndex IsNot Nothing Then
				swIndex.Close()
			End If
		End Try
	End Sub
	''' <summary>
	''' Without Enduro the whole ranking goes into p1.html, with course header and category colours.
	''' With Enduro each consecutive run of rows sharing a category becomes its own file, written
	''' without a course, so no clock, flag or category colour appears. Errors are logged, and the
	''' Finally closes a writer that a failure left open.
	''' </summary>
	Public Sub GenererPageHTML(ByVal RowConcurrents As DataSetElite.ConcurentsRow(), ByVal CategoriesDistinctes() As String, ByVal MaCourse As Course, ByVal MonDossier As Dossier)
		Dim swConcurrent As IO.StreamWriter = Nothing

		Try
			If Not Me.ActiverLiveInternetEnduro Then
				'Ecrire le fichier p1.html
				swConcurrent = New IO.StreamWriter(My.Application.Info.DirectoryPath & "\p1.html", False, Text.Encoding.UTF8)

				Me.EcrireClassement(swConcurrent, RowConcurrents, CategoriesDistinctes, MaCourse, MonDossier)

				swConcurrent.Close()
			Else
				Dim ConcurrentTmp As String
				Dim NumFichier As Integer
				Dim i As Integer
				Dim TableConcurrent As Generic.List(Of DataSetElite.ConcurentsRow)

				' With Nothing or no rows, Enduro mode writes no file, so the previous pages stay
				' on disk.
				If RowConcurrents IsNot Nothing AndAlso RowConcurrents.Length > 0 Then
					TableConcurrent = New Generic.List(Of DataSetElite.ConcurentsRow)
					NumFichier = 1

					' Example: categories A, A, B. At i=2 the category changes, so p1.html gets
					' both A rows, the list is cleared and B is added; at i=3 p2.html gets B and
					' the loop ends. Rows must be grouped: A, B, A would give three files.
					ConcurrentTmp = RowConcurrents(0).Categorie

					' One pass past the last row writes the page of the last category.
					For i = 0 To RowConcurrents.Length
						If i = RowConcurrents.Length OrElse ConcurrentTmp <> RowConcurrents(i).Categorie Then
							'Ecrire le classement pour chaque catégorie
							swConcurrent = New IO.StreamWriter(My.Application.Info.DirectoryPath & "\p" & NumFichier & ".html", False, Text.Encoding.UTF8)

							' Course and dossier are passed as Nothing, so EcrireClassement takes
							' its Nothing branches, and its Enduro title uses the first row's
							' category, which is this page's category.
							Me.EcrireClassement(swConcurrent, TableConcurrent.ToArray, Nothing, Nothing, Nothing)

							swConcurrent.Close()

							NumFichier += 1
							' This exit is needed: the Add below would otherwise index one past
							' the end of the array.
							If i = RowConcurrents.Length Then Exit For
							ConcurrentTmp = RowConcurrents(i).Categorie
							TableConcurrent.Clear()
						End If

						TableConcurrent.Add(RowConcurrents(i))
					Next
				End If
			End If
		Catch ex As Exception
			TraceApp.Ecrire(ex)
		Finally
			If swConcurrent IsNot Nothing Then
				swConcurrent.Close()
			End If
		End Try
	End Sub

#Region "Trame sur Internet"
	''' <summary>
	''' Load(url,target) fetches url with a random query so that no cached copy is used, puts the
	''' reply into the target element and schedules itself again after Rafraichir ms. Change() moves
	''' to the next page every Changement ms while the checkbox is ticked, wrapping from pMaxNum
	''' back to p1.
	''' </summary>
	Private Sub EcrireJavaScript(ByVal sw As IO.StreamWriter, ByVal NbPage As Integer)
		sw.WriteLine("<script type=""text/javascript"">")
		' Change only sets UrlRefresh and UrlChange, and the next Load tick switches pages. Page
		' numbers are parsed between "p" and the first dot, so files must keep the pN.html form.
		' ExtraireClassementReduit, used when ClassementReduit is nonzero (0 here), keeps the
		' header row and the first ClassementReduitXpremier rows, only in the Id_Position,
		' Id_Numero, Id_Nom and Id_Ecart1er columns. It splits on CRLF and tests line starts, so
		' it relies on each tr and td being written on its own line.
		sw.WriteLine("var TimerLoad,TimerChange;var MaxNum,Rafraichir,Changement,ClassementReduit,ClassementReduitXpremier;var UrlRefresh,UrlChange;Rafraichir=" & Me.FrequenceActualisation & ";Changement=" & Me.FrequenceActualisation * 3 & ";MaxNum=" & NbPage & ";ClassementReduit=0;ClassementReduitXpremier=10; function Load(url,target){var xhr;var fct;if(UrlChange)url=UrlRefresh;else UrlRefresh=url;UrlChange=0;if(TimerLoad)clearTimeout(TimerLoad);try{xhr=new ActiveXObject(""Msxml2.XMLHTTP"")}catch(e){try{xhr=new ActiveXObject(""Microsoft.XMLHTTP"")}catch(e2){try{xhr=new XMLHttpRequest}catch(e3){xhr=false}}}xhr.onreadystatechange=function(){if(xhr.readyState==4&&xhr.status==200)if(ClassementReduit==0)document.getElementById(target).innerHTML=xhr.responseText;else document.getElementById(target).innerHTML=ExtraireClassementReduit(xhr.responseText)}; xhr.open(""GET"",url+""?r=""+Math.random(),true);xhr.send(null);fct=function(){Load(url,target)};TimerLoad=setTimeout(fct,Rafraichir)} function ExtraireClassementReduit(Texte){var i,j,CompteurTD,CompteurTR;var ColPosition,ColNumero,ColNom,ColEcart1er;var Lignes;var NouveauTexte;CompteurTR=0;ColPosition=-1;ColNumero=-1;ColNom=-1;ColEcart1er=-1;Texte=Texte.substring(Texte.indexOf(""<tr""));Lignes=Texte.split(""\r\n"");NouveauTexte='<table width=""100%"" cellpadding=""0"" cellspacing=""0"">';for(i=0;i<Lignes.length;i++)if(Lignes[i].substring(0,3)==""<tr""){NouveauTexte+=Lignes[i];CompteurTD=0}else if(Lignes[i].substring(0,4)==""</tr""){CompteurTR++; if(CompteurTR==ClassementReduitXpremier+1)break}else if(Lignes[i].substring(0,3)==""<td""){if(CompteurTR==0)if(Lignes[i].indexOf(""\""Id_Position\"""")!=-1){ColPosition=CompteurTD;NouveauTexte+=Lignes[i].replace(/ width="".*""/i,"""")}else if(Lignes[i].indexOf(""\""Id_Numero\"""")!=-1){ColNumero=CompteurTD;NouveauTexte+=Lignes[i].replace(/ width="".*""/i,"""")}else if(Lignes[i].indexOf(""\""Id_Nom\"""")!=-1){ColNom=CompteurTD;NouveauTexte+=Lignes[i].replace(/ width="".*""/i,"""")}else{if(Lignes[i].indexOf(""\""Id_Ecart1er\"""")!=-1){ColEcart1er= CompteurTD;NouveauTexte+=Lignes[i].replace(/ width="".*""/i,"""")}}else if(CompteurTD==ColPosition||CompteurTD==ColNumero||CompteurTD==ColNom||CompteurTD==ColEcart1er)NouveauTexte+=Lignes[i];CompteurTD++}NouveauTexte+=""</table>"";return NouveauTexte} function Change(){var Num,Index;if(document.forms[""Changement""].chkChangement.checked){Index=UrlRefresh.indexOf(""."");Num=parseInt(UrlRefresh.substring(1,Index))+1;if(Num>MaxNum)Num=1;UrlRefresh=""p""+Num+"".html"";UrlChange=1;fct=function(){Change()};TimerChange=setTimeout(fct,Changement)}else if(TimerChange)clearTimeout(TimerChange)};")
		' Shows the hidden ImageZoom element with source b at the mouse position of event a, and
		' hides it when b is empty, which is what onmouseout passes.
		sw.WriteLine("function AfficherImageZoom(a,b){""""!=b?(document.getElementById(""ImageZoom"").src=b,document.getElementById(""ImageZoom"").style.left=a.clientX+""px"",document.getElementById(""ImageZoom"").style.top=a.clientY+""px"",document.getElementById(""ImageZoom"").style.visibility=""visible""):document.getElementById(""ImageZoom"").style.visibility=""hidden""};")
		sw.WriteLine("</script>")
	End Sub
	''' <summary>
	''' Writes an optional header image, a title with a flag image, a clock line, the header row,
	''' one row per competitor, the latest messages and an optional footer image. Column order and
	''' width come from the model, and values come from Concurrents.GetChampsConcurrents except for
	''' the columns handled separately below. With MaCourse Nothing there is no flag, clock or
	''' best-time style, and times use precision 0.
	''' </summary>
	Private Sub EcrireClassement(ByVal sw As IO.StreamWriter, ByVal RowConcurrents As DataSetElite.ConcurentsRow(), ByVal CategoriesDistinctes() As String, ByVal MaCourse As Course, ByVal MonDossier As Dossier)
		Dim Intitule As IntituleChamps = New IntituleChamps(Me.Langue)
		Dim ChampIntitule As String
		Dim Alignement As Integer
		Dim TexteHead As String
		Dim TexteValeur As String
		Dim i, j As Integer
		Dim CategoriesIndex As Integer
		Dim TailleTotal As Integer
		Dim MonModeleColonne As DataGridViewConcurrent.PoliceTexte()
		Dim TempsTransaction As Integer

		'Ecrire l'image d'entête
		If Me.ImageEntete <> "" Then
			If Me.LienImageEntete <> "" Then
				sw.WriteLine("<a href=""" & Me.LienImageEntete & """ & target=""_blank""><img id=""ImageHeader"" src=""" & Me.ImageEntete & """></a>")
			Else
				sw.WriteLine("<img id=""ImageHeader"" src=""" & Me.ImageEntete & """>")
			End If
		End If

		Dim NbChiffreRes As Integer

		'Récupérer nos informations courses
		If Not MaCourse Is Nothing Then
			NbChiffreRes = MaCourse.PrecisionTemps 'Résolution du chronomètre

			' A neutralised race (status 2) shows the stop image whatever the flag; otherwise the
			' flag code picks the image, and an unknown code leaves the title bare. The image is
			' put on both sides of the title.
			Select Case MaCourse.StatutCourse
				Case 2 'Course Neutralisée
					TexteHead = "<img src=""Images/_Stop.png"">"
				Case Else
					Select Case MaCourse.DrapeauCourse
						Case 0 'Drapeau de départ
							TexteHead = "<img src=""Images/_GreenFlag.png"">"

						Case 1 'Drapeau jaune plein
							TexteHead = "<img src=""Images/_YellowFlag.png"">"

						Case 4 'Drapeau jaune à bande
							TexteHead = "<img src=""Images/_YellowSector.png"">"

						Case 5 'Drapeau jaune au carré
							TexteHead = "<img src=""Images/_SlowZone.png"">"

						Case 2 'Drapeau rouge
							TexteHead = "<img src=""Images/_RedFlag.png"">"

						Case 3 'Drapeau à damier
							TexteHead = "<img src=""Images/_CheckeredFlag.png"">"

						Case Else
							TexteHead = ""
					End Select
			End Select
		Else
			'Aucune course n'est sélectionnée
			TexteHead = ""
			NbChiffreRes = 0
		End If

		' Outside Enduro, MaCourse is read here without a Nothing check, so this path needs a
		' course.
		If Not Me.ActiverLiveInternetEnduro Then
			'Lire le modèle de colonnes
			If MaCourse.TypeClassement = ModeGestionCourse.MT Then
				MonModeleColonne = LireModeleColonneInternet(Constantes.REPERTOIRE_MODELE_INTERNET_MT & "\" & Me.ModelesMTParDefaut & ".xml")
			ElseIf MaCourse.TypeClassement = ModeGestionCourse.MT3 Then
				MonModeleColonne = LireModeleColonneInternet(Constantes.REPERTOIRE_MODELE_INTERNET_MT3 & "\" & Me.ModelesMT3ParDefaut & ".xml")
			ElseIf MaCourse.TypeClassement = Constantes.TypeClassement.Distance Then
				MonModeleColonne = LireModeleColonneInternet(Constantes.REPERTOIRE_MODELE_INTERNET_DISTANCE & "\" & Me.ModelesDistanceParDefaut & ".xml")
			Else
				MonModeleColonne = LireModeleColonneInternet(Constantes.REPERTOIRE_MODELE_INTERNET_NT & "\" & Me.ModelesNTParDefaut & ".xml")
			End If

			'Affichage du titre
			If Me.TitreClassement <> "" Then
				sw.WriteLine("<h1 id=""Title"">" & TexteHead & Me.TitreClassement & TexteHead & "</h1>")
			Else
				sw.WriteLine("<h1 id=""Title"">" & TexteHead & MonDossier.NomDossier & " - " & MaCourse.NomCourse & TexteHead & "</h1>")
			End If
		Else
			'Lire le modèle de colonnes
			MonModeleColonne = LireModeleColonneInternet(Constantes.REPERTOIRE_MODELE_INTERNET_MT & "\" & Me.ModelesMTParDefaut & ".xml")

			'Affichage du titre
			If Me.TitreClassement <> "" Then
				sw.WriteLine("<h1 id=""Title"">" & Me.TitreClassement & " (" & Date.Now.ToString & ")</h1>")
				' CategoriesIndex is still 0 here, so the first row's category titles the page;
				' GenererPageHTML passes at least one row on this path.
				sw.WriteLine("<h1 id=""Title"">" & RowConcurrents(CategoriesIndex).Categorie & "</h1>")
			Else
				sw.WriteLine("<h1 id=""Title"">" & RowConcurrents(CategoriesIndex).Categorie & " (" & Date.Now.ToString & ")</h1>")
			End If
		End If

		'Calculer la largeur du tableau
		TailleTotal = 0

		For i = 0 To MonModeleColonne.Length - 1
			TailleTotal += MonModeleColonne(i).Largeur
		Next

		TailleTotal += 20

		' Clock line: the time of day, the elapsed race time in seconds from
		' ObtenirTempsCourseDrapeauRouge, then a remaining part that depends on ArriveeAuto.
		If MaCourse IsNot Nothing Then
			Dim TempsTransactionSec As Integer = MaCourse.ObtenirTempsCourseDrapeauRouge()
			Dim TempsTour As Integer

			sw.Write("<p id=""Time""><span id=""DayTime"">" & Date.Now.ToString & "</span><span id=""ElapsedTime"">" & ConversionHeure.FromSeconde(TempsTransactionSec, ConversionHeure.AfficherFormat.AvecZeroSurHeures) & "</span><span id=""RemainingTime"">")
			' ArriveeAuto 0 leaves the remaining part blank, 1 counts laps, 2 counts down time, 3
			' counts time and then laps. With DepartDecale, case 1 writes nothing and cases 2 and
			' 3 show the elapsed time instead.
			Select Case MaCourse.ArriveeAuto
				Case 0
					sw.Write("&nbsp;")
				Case 1
					If MaCourse.DepartDecale = False Then
						' Example: with ArriveeTours 20 and ToursCourse 18, "2" and the lap
						' abbreviation are printed; at 19 the last-lap text; at 20 or more the
						' laps-done text.
						If MaCourse.ToursCourse < MaCourse.ArriveeTours Then
							TempsTour = MaCourse.ArriveeTours - MaCourse.ToursCourse

							If TempsTour > 1 Then
								sw.Write(TempsTour.ToString & " " & Intitule("AbreviationTour"))
							Else
								sw.Write(Intitule("AbreviationDernierTour"))
							End If
						Else
							sw.Write(Intitule("AbreviationToursEffectues"))
						End If
					End If
				Case 2
					If MaCourse.DepartDecale = False Then
						' Example: ArriveeTemps 3600 with 3000 s elapsed prints "-" and 600 s
						' formatted; once the time is reached, "-00:00:00" stays.
						If TempsTransactionSec < MaCourse.ArriveeTemps Then
							sw.Write("-" & ConversionHeure.FromSeconde(MaCourse.ArriveeTemps - TempsTransactionSec, ConversionHeure.AfficherFormat.AvecZeroSurHeures))
						Else
							sw.Write("-00:00:00")
						End If
					Else
						sw.Write(ConversionHeure.FromSeconde(TempsTransactionSec, ConversionHeure.AfficherFormat.AvecZeroSurHeures))
					End If
				Case 3
					If MaCourse.DepartDecale = False Then
						If TempsTransactionSec < MaCourse.ArriveeTemps Then
							sw.Write("-" & ConversionHeure.FromSeconde(MaCourse.ArriveeTemps - TempsTransactionSec, ConversionHeure.AfficherFormat.AvecZeroSurHeures))
						ElseIf MaCourse.ToursCourse - MaCourse.ToursCourseDepuisFinTemps < MaCourse.ArriveeTours Then
							TempsTour = MaCourse.ArriveeTours - MaCourse.ToursCourse + MaCourse.ToursCourseDepuisFinTemps

							If TempsTour > 1 Then
								sw.Write(TempsTour.ToString & " " & Intitule("AbreviationTour"))
							Else
								sw.Write(Intitule("AbreviationDernierTour"))
							End If
						Else
							sw.Write(Intitule("AbreviationToursEffectues"))
						End If
					Else
						sw.Write(ConversionHeure.FromSeconde(TempsTransactionSec, ConversionHeure.AfficherFormat.AvecZeroSurHeures))
					End If
			End Select
			sw.WriteLine("</span></p>")
		End If

		'Ecrire l'entête
		sw.WriteLine(vbCrLf & "<table width=""100%"">")
		sw.WriteLine("<tr class=""HeaderRow"">")

		For i = 0 To MonModeleColonne.Length - 1
			' Intitule maps a column name to its label in Langue; a missing label, or the Image
			' column, gives a blank header cell.
			ChampIntitule = Intitule(MonModeleColonne(i).NomColonne).ToString

			If ChampIntitule = "" OrElse MonModeleColonne(i).NomColonne = "Image" Then
				ChampIntitule = "&nbsp;"
			End If

			' A nonempty NomFont is written as a CSS class name, not a font, and then replaces
			' both alignment and width. The "Id_" plus column name id is what the reduced-ranking
			' script looks for.
			If MonModeleColonne(i).NomFont = "" Then
				Alignement = Intitule.GetAlignement(MonModeleColonne(i).NomColonne)

				If Alignement = ConversionHeure.Alignement.Gauche Then
					' A width of 0 leaves the attribute out, so the browser sizes the column.
					If MonModeleColonne(i).Largeur <> 0 Then
						sw.WriteLine("<td id=""Id_" & MonModeleColonne(i).NomColonne & """ align=""left"" width=""" & MonModeleColonne(i).Largeur & """>" & ChampIntitule & "</td>")
					Else
						sw.WriteLine("<td id=""Id_" & MonModeleColonne(i).NomColonne & """ align=""left"">" & ChampIntitule & "</td>")
					End If
				ElseIf Alignement = ConversionHeure.Alignement.Centre Then
					If MonModeleColonne(i).Largeur <> 0 Then
						sw.WriteLine("<td id=""Id_" & MonModeleColonne(i).NomColonne & """ align=""center"" width=""" & MonModeleColonne(i).Largeur & """>" & ChampIntitule & "</td>")
					Else
						sw.WriteLine("<td id=""Id_" & MonModeleColonne(i).NomColonne & """ align=""center"">" & ChampIntitule & "</td>")
					End If
				Else
					If MonModeleColonne(i).Largeur <> 0 Then
						sw.WriteLine("<td id=""Id_" & MonModeleColonne(i).NomColonne & """ align=""right"" width=""" & MonModeleColonne(i).Largeur & """>" & ChampIntitule & "</td>")
					Else
						sw.WriteLine("<td id=""Id_" & MonModeleColonne(i).NomColonne & """ align=""right"">" & ChampIntitule & "</td>")
					End If
				End If
			Else
				sw.WriteLine("<td id=""Id_" & MonModeleColonne(i).NomColonne & """ class=""" & MonModeleColonne(i).NomFont & """>" & ChampIntitule & "</td>")
			End If
		Next

		' One extra header cell per imported special, in ListeImportCourseFTP order, matching the
		' Info1, Info2 and later cells written in each row.
		If Me.ActiverLiveInternetEnduro Then
			'Afficher les champs complémentaires
			For i = 0 To Me.ListeImportCourseFTP.Length - 1
				sw.WriteLine("<td align=""left"">" & Me.ListeImportCourseFTP(i).NomManche & "</td>")
			Next
		End If

		sw.WriteLine("</tr>")

		'Ecrire les données du tableau
		If RowConcurrents IsNot Nothing Then
			Dim ChampStyleCell As String

			For i = 0 To RowConcurrents.Length - 1
				' Row index 0 gets OddRow, so shading starts with the first listed competitor.
				If i Mod 2 = 0 Then
					sw.WriteLine("<tr class=""OddRow"">")
				Else
					sw.WriteLine("<tr class=""EvenRow"">")
				End If

				For j = 0 To MonModeleColonne.Length - 1
					ChampStyleCell = ""
					ChampIntitule = ""

					' ChampStyleCell collects the CSS class for the value cell; it stays empty
					' unless a rule below picks one.
					Select Case MonModeleColonne(j).NomColonne
						Case "Image"
							ChampIntitule = Concurrents.GetChampsConcurrents(Intitule, RowConcurrents(i), MonModeleColonne(j).NomColonne, 0, True, False, True).ToString

						Case "Numero"
							ChampIntitule = Concurrents.GetChampsConcurrents(Intitule, RowConcurrents(i), MonModeleColonne(j).NomColonne, NbChiffreRes, True, True, True).ToString

							If CategoriesDistinctes IsNot Nothing Then
								CategoriesIndex = Array.IndexOf(CategoriesDistinctes, RowConcurrents(i).Categorie)

								If CategoriesIndex <> -1 Then
									' Categories cycle through the nine Class styles: the eleventh
									' category has index 10, 10 Mod 9 = 1, so it gets Class2. A
									' category missing from the list gets no class.
									CategoriesIndex = CategoriesIndex Mod 9
									'Utiliser les attributs "class" définis dans la page web
									ChampStyleCell = "Class" & (CategoriesIndex + 1).ToString
								End If
							End If

						Case "TpsTour"
							ChampIntitule = Concurrents.GetChampsConcurrents(Intitule, RowConcurrents(i), MonModeleColonne(j).NomColonne, NbChiffreRes, True, True, True).ToString

							' The pit markers -1 and -2 are tested before the best-time
							' comparisons, so a pit row is never styled as a best lap.
							If MaCourse IsNot Nothing Then
								If RowConcurrents(i).TpsTour = -1 Then
									ChampStyleCell = "PitIn"
								ElseIf RowConcurrents(i).TpsTour = -2 Then
									ChampStyleCell = "PitOut"
								ElseIf RowConcurrents(i).TpsTour = MaCourse.MeilleurTour Then
									ChampStyleCell = "BestTimeOverall"
								ElseIf MonModeleColonne(j).NomColonne = "TpsTour" AndAlso RowConcurrents(i).TpsTour = RowConcurrents(i).MeilleurTour Then
									ChampStyleCell = "BestTime"
								End If
							End If

						' Without MAC3 the standard best-lap value is shown. With MAC3 the cell
						' shows Info35 and, unless UnSeulTourChronometre is True, Info41 on a
						' second line, each read as milliseconds; a value that does not parse
						' leaves its line empty.
						Case "MeilleurTour"
							If MaCourse Is Nothing OrElse MaCourse.MAC3 = False Then
								ChampIntitule = Concurrents.GetChampsConcurrents(Intitule, RowConcurrents(i), MonModeleColonne(j).NomColonne, NbChiffreRes, True, True, True).ToString

								If MaCourse IsNot Nothing Then
									If RowConcurrents(i).TpsTour = MaCourse.MeilleurTour Then
										ChampStyleCell = "BestTimeOverall"
									ElseIf MonModeleColonne(j).NomColonne = "TpsTour" AndAlso RowConcurrents(i).TpsTour = RowConcurrents(i).MeilleurTour Then
										ChampStyleCell = "BestTime"
									End If
								End If
							Else
								If Integer.TryParse(RowConcurrents(i).Info35, TempsTransaction) Then
									ChampIntitule = ConversionHeure.FromMillseconde(TempsTransaction, ConversionHeure.AfficherFormat.SansLesZeros, NbChiffreRes)
								End If

								If MaCourse.UnSeulTourChronometre = False Then
									ChampIntitule &= "<br>"

									If Integer.TryParse(RowConcurrents(i).Info41.ToString, TempsTransaction) Then
										ChampIntitule &= ConversionHeure.FromMillseconde(TempsTransaction, ConversionHeure.AfficherFormat.SansLesZeros, NbChiffreRes)
									End If
								End If
							End If

						Case "Ecart1er"
							ChampIntitule = RowConcurrents(i).Ecart1er

							' A gap starting with "-" marks the row BestTimeOverall, but only when
							' TpsCumule is not TEMPS_MAX and the gap is not empty.
							If Not MaCourse Is Nothing AndAlso MaCourse.MAC3 Then
								If RowConcurrents(i).TpsCumule <> Constantes.TEMPS_MAX AndAlso RowConcurrents(i).Ecart1er <> "" AndAlso RowConcurrents(i).Ecart1er.Chars(0) = "-"c Then
									ChampStyleCell = "BestTimeOverall"
								End If
							End If

						' The interval index comes from the column name: "Inter7".Substring(5) is
						' "7", minus 1 gives index 6.
						Case "Inter1", "Inter2", "Inter3", "Inter4", "Inter5", "Inter6", "Inter7", "Inter8", "Inter9", "Inter10"
							If Not MaCourse Is Nothing AndAlso MaCourse.MAC3 Then
								Dim NumCanal As Integer
								Dim NumInfo As Integer

								' With MAC3 the channel number picks the Info columns: NumCanal 3
								' reads Info3 on the first line and Info9 (3 + 6) on the second. A
								' channel of 0 or less leaves the cell empty.
								NumCanal = MonDossier.MesCanauxChronometrage.ObtenirNumInfoMAC3(CInt(MonModeleColonne(j).NomColonne.Substring(5)) - 1)

								If NumCanal > 0 Then
									NumInfo = NumCanal + 6

									If Integer.TryParse(RowConcurrents(i)("Info" & NumCanal).ToString, TempsTransaction) Then
										ChampIntitule = ConversionHeure.FromMillseconde(TempsTransaction, ConversionHeure.AfficherFormat.SansLesZeros, NbChiffreRes)
									End If

									If MaCourse.UnSeulTourChronometre = False Then
										ChampIntitule &= "<br>"

										If Integer.TryParse(RowConcurrents(i)("Info" & NumInfo).ToString, TempsTransaction) Then
											ChampIntitule &= ConversionHeure.FromMillseconde(TempsTransaction, ConversionHeure.AfficherFormat.SansLesZeros, NbChiffreRes)
										End If
									End If
								End If
							Else
								ChampIntitule = Concurrents.GetChampsConcurrents(Intitule, RowConcurrents(i), MonModeleColonne(j).NomColonne, NbChiffreRes, True, True, True).ToString

								' Without MAC3, a TEMPS_MAX value gets no style; otherwise the
								' value is compared first with the course best for that interval,
								' then with the row's own best in "Meilleur" plus the column name,
								' such as MeilleurInter2.
								If Not MaCourse Is Nothing Then
									If CInt(RowConcurrents(i)(MonModeleColonne(j).NomColonne)) <> Constantes.TEMPS_MAX Then
										If CInt(RowConcurrents(i)(MonModeleColonne(j).NomColonne)) = MaCourse.MeilleurInter(CInt(MonModeleColonne(j).NomColonne.Substring(5)) - 1) Then
											ChampStyleCell = "BestTimeOverall"
										ElseIf CInt(RowConcurrents(i)(MonModeleColonne(j).NomColonne)) = CInt(RowConcurrents(i)("Meilleur" & MonModeleColonne(j).NomColonne)) Then
											ChampStyleCell = "BestTime"
										End If
									End If
								End If
							End If

						Case Else
							ChampIntitule = Concurrents.GetChampsConcurrents(Intitule, RowConcurrents(i), MonModeleColonne(j).NomColonne, NbChiffreRes, True, True, True).ToString
					End Select

					' Empty cells get a non-breaking space so the row keeps its height and
					' borders.
					If ChampIntitule = "" Then
						ChampIntitule = "&nbsp;"
					End If

					' Bold style turns the column into a picture column: the value is taken as a
					' file name under Images with .png added and shown with the hover zoom.
					' ChampStyleCell is not applied to these cells.
					If MonModeleColonne(j).StyleFont = FontStyle.Bold Then
						If ChampIntitule <> "&nbsp;" Then
							TexteValeur = "<img src=""Images/" & ChampIntitule & ".png"" onmouseover=""AfficherImageZoom(event, this.src);"" onmouseout=""AfficherImageZoom(event, '');"">"
						Else
							TexteValeur = ChampIntitule
						End If

						If MonModeleColonne(j).NomFont = "" Then
							Alignement = Intitule.GetAlignement(MonModeleColonne(j).NomColonne)

							If Alignement = ConversionHeure.Alignement.Gauche Then
								sw.WriteLine("<td align=""left"">" & TexteValeur & "</td>")
							ElseIf Alignement = ConversionHeure.Alignement.Centre Then
								sw.WriteLine("<td align=""center"">" & TexteValeur & "</td>")
							Else
								sw.WriteLine("<td align=""right"">" & TexteValeur & "</td>")
							End If
						Else
							sw.WriteLine("<td class=""" & MonModeleColonne(j).NomFont & """>" & TexteValeur & "</td>")
						End If
					Else
						' Text cells carry the computed class; with a model class, both names go
						' into one class attribute separated by a space.
						If MonModeleColonne(j).NomFont = "" Then
							Alignement = Intitule.GetAlignement(MonModeleColonne(j).NomColonne)

							If Alignement = ConversionHeure.Alignement.Gauche Then
								sw.WriteLine("<td align=""left"" class=""" & ChampStyleCell & """>" & ChampIntitule & "</td>")
							ElseIf Alignement = ConversionHeure.Alignement.Centre Then
								sw.WriteLine("<td align=""center"" class=""" & ChampStyleCell & """>" & ChampIntitule & "</td>")
							Else
								sw.WriteLine("<td align=""right"" class=""" & ChampStyleCell & """>" & ChampIntitule & "</td>")
							End If
						Else
							sw.WriteLine("<td class=""" & MonModeleColonne(j).NomFont & " " & ChampStyleCell & """>" & ChampIntitule & "</td>")
						End If
					End If
				Next

				' The extra columns are Info1 to InfoN, filled by CalculerClassementEnduro with
				' time and rank; j starts at 1 because those names count from one.
				If Me.ActiverLiveInternetEnduro Then
					'Afficher les champs complémentaires
					For j = 1 To Me.ListeImportCourseFTP.Length
						sw.WriteLine("<td align=""left"">" & RowConcurrents(i)("Info" & j.ToString).ToString & "</td>")
					Next
				End If

				sw.WriteLine("</tr>")
			Next
		End If

		sw.WriteLine("</table>")

		'Message texte
		Dim Messages() As String = FormChronometrage.MesParametresTvServeur.Messages

		If Messages.Length Then
			sw.WriteLine("<p id=""Message"">")

			' Only the newest NombreMessages are printed, oldest first: with 5 messages and
			' NombreMessages 3, i runs from 2 to 4; with 2 messages it starts at -1, and the
			' negative index is skipped.
			For i = Messages.Length - Me.NombreMessages To Messages.Length - 1
				If i >= 0 Then
					sw.WriteLine(Messages(i) & "<br />")
				End If
			Next

			sw.WriteLine("</p>")
		End If

		'Afficher l'image de fin
		If Me.ImagePiedPage <> "" Then
			If Me.LienImagePiedPage <> "" Then
				sw.WriteLine("<a href=""" & Me.LienImagePiedPage & """ & target=""_blank""><img id=""ImageFooter"" src=""" & Me.ImagePiedPage & """></a>")
			Else
				sw.WriteLine("<img id=""ImageFooter"" src=""" & Me.ImagePiedPage & """>")
			End If
		End If
	End Sub
	''' <summary>
	''' Writes every category into one stream and restarts the title, table and header row whenever
	''' the category changes. Only MT has its own model here; any other TypeClassement uses the
	''' lap-count model. Unlike EcrireClassement, header cells always carry the model width, and
	''' values use precision 0.
	''' </summary>
	Private Sub EcrireClassementCategorie(ByVal sw As IO.StreamWriter, ByVal RowConcurrents As DataSetElite.ConcurentsRow(), ByVal TypeClassement As Integer)
		Dim Intitule As IntituleChamps = New IntituleChamps(Me.Langue)
		Dim ChampIntitule As String
		Dim Alignement As Integer
		Dim CategorieTmp As String
		Dim i, j As Integer
		Dim MonModeleColonne As DataGridViewConcurrent.PoliceTexte()

		'Lire le modèle de colonnes
		If TypeClassement = ModeGestionCourse.MT Then
			MonModeleColonne = LireModeleColonneInternet(Constantes.REPERTOIRE_MODELE_INTERNET_MT & "\" & Me.ModelesMTParDefaut & ".xml")
		Else
			MonModeleColonne = LireModeleColonneInternet(Constantes.REPERTOIRE_MODELE_INTERNET_NT & "\" & Me.ModelesNTParDefaut & ".xml")
		End If

		'Ecrire le tableau pour chaque catégorie
		CategorieTmp = ""

		' Rows must be grouped by category, since a category seen again after another starts a
		' second table. CategorieTmp starts as "", so the first row with a nonempty category opens
		' the first table.
		For i = 0 To RowConcurrents.Length - 1
			'Réécrire l'entête et le titre pour chaque catégorie
			If CategorieTmp <> RowConcurrents(i).Categorie Then
				CategorieTmp = RowConcurrents(i).Categorie

				' A category's table is closed only when the next one starts; the last one is
				' closed after the loop.
				If i <> 0 Then
					sw.WriteLine("</table>")
				End If

				'Affichage du titre
				sw.WriteLine("<h1 id=""Title"">" & RowConcurrents(i).Categorie & " (" & Date.Now.ToString & ")</h1>")
				sw.WriteLine("<table width=""100%"" cellpadding=""0"" cellspacing=""0"">")

				'Afficher l'entête
				sw.WriteLine("<tr class=""HeaderRow"">")

				For j = 0 To MonModeleColonne.Length - 1
					ChampIntitule = Intitule(MonModeleColonne(j).NomColonne).ToString

					If ChampIntitule = "" Then
						ChampIntitule = "&nbsp;"
					Else
						ChampIntitule = ChampIntitule
					End If

					If MonModeleColonne(j).NomFont = "" Then
						Alignement = Intitule.GetAlignement(MonModeleColonne(j).NomColonne)

						If Alignement = ConversionHeure.Alignement.Gauche Then
							sw.WriteLine("<td align=""left"" width=""" & MonModeleColonne(j).Largeur & """>" & ChampIntitule & "</td>")
						ElseIf Alignement = ConversionHeure.Alignement.Centre Then
							sw.WriteLine("<td align=""center"" width=""" & MonModeleColonne(j).Largeur & """>" & ChampIntitule & "</td>")
						Else
							sw.WriteLine("<td align=""right"" width=""" & MonModeleColonne(j).Largeur & """>" & ChampIntitule & "</td>")
						End If
					Else
						sw.WriteLine("<td class=""" & MonModeleColonne(j).NomFont & """>" & ChampIntitule & "</td>")
					End If
				Next

				If Me.ActiverLiveInternetEnduro Then
					'Afficher les champs complémentaires
					For j = 0 To Me.ListeImportCourseFTP.Length - 1
						sw.WriteLine("<td align=""left"">" & Me.ListeImportCourseFTP(j).NomManche & "</td>")
					Next
				End If

				sw.WriteLine("</tr>")
			End If

			' i counts over all rows, not per category, so the shading of a category's first row
			' depends on how many rows came before it.
			If i Mod 2 = 0 Then
				sw.WriteLine("<tr class=""OddRow"">")
			Else
				sw.WriteLine("<tr class=""EvenRow"">")
			End If

			For j = 0 To MonModeleColonne.Length - 1
				ChampIntitule = Concurrents.GetChampsConcurrents(Intitule, RowConcurrents(i), MonModeleColonne(j).NomColonne, 0, True, True, True).ToString

				If ChampIntitule = "" Then
					ChampIntitule = "&nbsp;"
				Else
					ChampIntitule = ChampIntitule
				End If

				If MonModeleColonne(j).NomFont = "" Then
					Alignement = Intitule.GetAlignement(MonModeleColonne(j).NomColonne)

					If Alignement = ConversionHeure.Alignement.Gauche Then
						sw.WriteLine("<td align=""left"">" & ChampIntitule & "</td>")
					ElseIf Alignement = ConversionHeure.Alignement.Centre Then
						sw.WriteLine("<td align=""center"">" & ChampIntitule & "</td>")
					Else
						sw.WriteLine("<td align=""right"">" & ChampIntitule & "</td>")
					End If
				ElseIf MonModeleColonne(j).NomColonne = "MeilleurTour" AndAlso RowConcurrents(i).MeilleurTour = RowConcurrents(i).TpsTour Then
					sw.WriteLine("<td class=""" & MonModeleColonne(j).NomFont & " check"">" & ChampIntitule & "</td>")
				Else
					sw.WriteLine("<td class=""" & MonModeleColonne(j).NomFont & """>" & ChampIntitule & "</td>")
				End If
			Next

			If Me.ActiverLiveInternetEnduro Then
				'Afficher les champs complémentaires
				For j = 1 To Me.ListeImportCourseFTP.Length
					sw.WriteLine("<td align=""left"">" & RowConcurrents(i)("Info" & j.ToString).ToString & "</td>")
				Next
			End If

			sw.WriteLine("</tr>")
		Next

		sw.WriteLine("</table>")
	End Sub
#End Region

	''' <summary>
	''' For each special, its passages at NumeroTour with Classe status add their lap time to the
	''' competitor's running total, kept in MeilleurTour, and count one more special in NbTour. The
	''' special's time and per-category rank then go into its Info column. Finally competitors are
	''' ranked per category by specials done, then total time. The competitor file is loaded anew on
	''' each call, so totals start from its stored values.
	''' </summary>
	Public Function CalculerClassementEnduro() As DataSetElite.ConcurentsRow()
		Dim ConcurrentsEnduro As New Concurrents(Fichiers.ObtenirFichierConcurrent(Me.FichierConcurrent))

		Dim swFichierTemp As IO.FileStream = Nothing
		Dim FichierCourse As String
		Dim FinFichierTemp As Integer
		Dim NumEnregistrement As Integer
		Dim NumCategorie As Integer
		Dim NumLigne As Integer
		Dim CategoriesDistinctes() As String
		Dim UnPassage As Passage = Nothing
		Dim UnConcurrent As DataSetElite.ConcurentsRow
		Dim Result() As DataSetElite.ConcurentsRow = Nothing

		' The categories are read once and used both to rank each special and to build the final
		' ranking.
		CategoriesDistinctes = ConcurrentsEnduro.GetChampsDistinct("Categorie", "")

		For NumLigne = 0 To Me.ListeImportCourseFTP.Length - 1
			Try
				'Décompresser le fichier
				' Le fichier d'une spéciale est la course exportée par son poste (TransfertsFTP.ExporterCourseFTP) : ses passages sont lus
				FichierCourse = TransfertsFTP.ExtraireCourse(My.Application.Info.DirectoryPath & "\LiveEnduro\" & Me.ListeImportCourseFTP(NumLigne).FichierFTP & ".tmp", My.Application.Info.DirectoryPath & "\LiveEnduro\" & Me.ListeImportCourseFTP(NumLigne).FichierFTP)
				' A special whose course cannot be extracted or has no passage file is skipped,
				' and the others are still read.
				If FichierCourse <> "" AndAlso IO.File.Exists(Fichiers.ObtenirFichierPassage(FichierCourse)) Then
					swFichierTemp = New IO.FileStream(Fichiers.ObtenirFichierPassage(FichierCourse), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)

					' The passage file is read as fixed-size records; integer division drops a
					' partial trailing record, so a length of 10.5 records counts as 10. ReadWrite
					' sharing lets another process keep the file open for writing.
					FinFichierTemp = CInt(swFichierTemp.Length \ Passages.TAILLE_PASSAGE)

					'Lire le fichier
					For NumEnregistrement = 0 To FinFichierTemp - 1
						UnPassage = Passages.LirePassage(swFichierTemp, NumEnregistrement)

						' Only passages at this entry's lap number with Classe status count, so
						' one file can serve several entries with different NumeroTour.
						If UnPassage.NbTour = Me.ListeImportCourseFTP(NumLigne).NumeroTour AndAlso UnPassage.Statut = EtatConcurrent.Classe Then
							'Rechercher le concurrent dans le fichier concurrent
							UnConcurrent = ConcurrentsEnduro.dtConcurrents.FindById(UnPassage.IdConcurrent)

							' Zero times and ids missing from the competitor file are ignored.
							If Not UnConcurrent Is Nothing AndAlso UnPassage.TpsTour <> 0 Then
								' TEMPS_MAX marks a competitor with no special yet, so the first
								' time replaces it rather than being added: 61000 then 59500 give
								' 120500.
								If UnConcurrent.MeilleurTour = Constantes.TEMPS_MAX Then
									UnConcurrent.MeilleurTour = UnPassage.TpsTour
								Else
									UnConcurrent.MeilleurTour += UnPassage.TpsTour
								End If

								' NbTour here counts specials completed, and TpsTour keeps this
								' special's time so the rank step below can find who rode it.
								UnConcurrent.NbTour += 1
								' The ranking below reads the totals
								UnConcurrent.TotalNbTour = UnConcurrent.NbTour
								UnConcurrent.TotalMeilleurTour = UnConcurrent.MeilleurTour
								UnConcurrent.TpsTour = UnPassage.TpsTour
								' The Info column number is the entry index plus one, matching the
								' extra header cells in EcrireClassement.
								UnConcurrent("Info" & (NumLigne + 1).ToString) = ConversionHeure.FromMillseconde(UnPassage.TpsTour, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme)
							End If
						End If
					Next

					'Ajouter le rang et remettre à 0 "TpsTour" pour tous les concurrents par Catégorie
					For NumCategorie = 0 To CategoriesDistinctes.Length - 1
						' Only rows whose TpsTour was set by this special are picked, sorted by
						' it; doubling quotes keeps a category name with an apostrophe valid
						' inside the filter string.
						Result = CType(ConcurrentsEnduro.dtConcurrents.Select("StatutMasquer=False AND TpsTour<>0 AND Categorie='" & CategoriesDistinctes(NumCategorie).Replace("'", "''") & "'", "TpsTour"), DataSetElite.ConcurentsRow())

						For NumEnregistrement = 0 To Result.Length - 1
							' Example: times 61000, 59500 and 60200 in one category get " (3)", "
							' (1)" and " (2)" after their times.
							Result(NumEnregistrement)("Info" & (NumLigne + 1).ToString) = Result(NumEnregistrement)("Info" & (NumLigne + 1).ToString).ToString & " (" & (NumEnregistrement + 1).ToString & ")"
							' Clearing TpsTour after ranking keeps the next special's selection
							' limited to its own riders.
							Result(NumEnregistrement).TpsTour = 0
						Next
					Next
				End If
			Catch ex As Exception
				' A failing special is logged and the loop moves on; the rows it had already
				' updated keep those changes.
				TraceApp.Ecrire(ex)
			Finally
				If swFichierTemp IsNot Nothing Then
					swFichierTemp.Close()
				End If
			End Try
		Next

		'Calculer le classement
		For NumCategorie = 0 To CategoriesDistinctes.Length - 1
			' More specials first, then lower total time; hidden competitors are left out.
			Result = CType(ConcurrentsEnduro.dtConcurrents.Select("StatutMasquer=False AND Categorie='" & CategoriesDistinctes(NumCategorie).Replace("'", "''") & "'", "TotalNbTour DESC, TotalMeilleurTour"), DataSetElite.ConcurentsRow())

			For NumLigne = 0 To Result.Length - 1
				' Positions run 1, 2, 3 with no shared ranks, even for equal totals.
				Result(NumLigne).Position = NumLigne + 1

				With Result(NumLigne)
					' Gaps only compare riders with the leader's specials count; the leader and
					' anyone with a different count get "-". Example: leader 185000 and next
					' 187500 with the same count give an Ecart1er of 2500 ms formatted to the
					' millisecond, while EcartPrec compares with the row just above.
					If NumLigne = 0 OrElse Result(NumLigne).NbTour <> Result(0).NbTour Then
						.Ecart1er = "-"
						.EcartPrec = "-"
						.Ecart = "-"
					' A row still at TEMPS_MAX has no time to subtract and gets "-".
					ElseIf .TotalMeilleurTour <> Constantes.TEMPS_MAX Then
						.Ecart1er = ConversionHeure.FromMillseconde(Result(NumLigne).TotalMeilleurTour - Result(0).TotalMeilleurTour, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme)
						.EcartPrec = ConversionHeure.FromMillseconde(Result(NumLigne).TotalMeilleurTour - Result(NumLigne - 1).TotalMeilleurTour, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme)
						.Ecart = .Ecart1er
					Else
						.Ecart1er = "-"
						.EcartPrec = "-"
						.Ecart = "-"
					End If

				End With
			Next
		Next

		' Sorted by Categorie then Position, the grouping that GenererPageHTML needs to write one
		' page per category.
		Return CType(ConcurrentsEnduro.dtConcurrents.Select("StatutMasquer=False", "Categorie, Position"), DataSetElite.ConcurentsRow())
	End Function
	''' <summary>
	''' Fonction de conversion d'un texte contenant des caractères HTML.
	''' </summary>
	''' <param name="Chaine">Le texte à convertir.</param>
	''' <returns>Le texte html.</returns>
	Public Shared Function RemplacerCaractereSpeciaux(ByVal Chaine As String) As String
		' Precondition: ObtenirCaractereSpeciauxHTML must have run, or the lookup on the Nothing
		' dictionary throws NullReferenceException. Each character found in the table is replaced
		' by its entity text, and any other character is copied unchanged; an empty string returns
		' empty.
		Dim NumLettre As Integer
		Dim ChaineTemp As New Text.StringBuilder

		For NumLettre = 0 To Chaine.Length - 1
			If htCaractereSpeciauxHTML.ContainsKey(Chaine.Chars(NumLettre)) Then
				ChaineTemp = ChaineTemp.Append(htCaractereSpeciauxHTML(Chaine.Chars(NumLettre)))
			Else
				ChaineTemp = ChaineTemp.Append(Chaine.Chars(NumLettre))
			End If
		Next

		Return ChaineTemp.ToString
	End Function
	''' <summary>
	''' Obtenir les caractères spéciaux en HTML
	''' </summary>
	Public Shared Sub ObtenirCaractereSpeciauxHTML()
		' Builds a fresh table on each call and replaces the shared one. Dictionary.Add throws
		' ArgumentException on a repeated key, so each character may appear only once.
		htCaractereSpeciauxHTML = New Generic.Dictionary(Of Char, String)

		' Keys are the characters given by ChrW code points; values are the entity text written in
		' their place.
		With htCaractereSpeciauxHTML
			.Add(ChrW(193), "&Aacute;")
			.Add(ChrW(225), "&aacute;")
			.Add(ChrW(194), "&Acirc;")
			.Add(ChrW(226), "&acirc;")
			.Add(ChrW(180), "&acute;")
			.Add(ChrW(198), "&Aelig")
			.Add(ChrW(230), "&aelig;")
			.Add(ChrW(192), "&Agrave;")
			.Add(ChrW(224), "&agrave;")
			.Add(ChrW(38), "&amp;") '&
			.Add(ChrW(197), "&Aring;")
			.Add(ChrW(229), "&aring;")
			.Add(ChrW(195), "&Atilde;")
			.Add(ChrW(227), "&atilde;")
			.Add(ChrW(196), "&Auml;")
			.Add(ChrW(228), "&auml;")
			.Add(ChrW(166), "&brvbar;")
			.Add(ChrW(199), "&Ccedil;")
			.Add(ChrW(231), "&ccedil;")
			.Add(ChrW(184), "&cedil;")
			.Add(ChrW(162), "&cent;")
			.Add(ChrW(169), "&copy;")
			.Add(ChrW(164), "&curren;")
			.Add(ChrW(176), "&deg;")
			.Add(ChrW(247), "&divide;")
			.Add(ChrW(201), "&Eacute;")
			.Add(ChrW(233), "&eacute;")
			.Add(ChrW(202), "&Ecirc;")
			.Add(ChrW(234), "&ecirc;")
			.Add(ChrW(200), "&Egrave;")
			.Add(ChrW(232), "&egrave;")
			.Add(ChrW(208), "&eth;")
			.Add(ChrW(240), "&eth;")
			.Add(ChrW(203), "&Euml;")
			.Add(ChrW(235), "&euml;")
			.Add(ChrW(8364), "&euro;")
			.Add(ChrW(189), "&frac12;")
			.Add(ChrW(188), "&frac14;")
			.Add(ChrW(190), "&frac34;")
			.Add(ChrW(8250), "&gt;")
			.Add(ChrW(205), "&Iacute;")
			.Add(ChrW(237), "&iacute;")
			.Add(ChrW(206), "&Icirc;")
			.Add(ChrW(238), "&icirc;")
			.Add(ChrW(161), "&iexcl;")
			.Add(ChrW(204), "&Igrave;")
			.Add(ChrW(236), "&igrave;")
			.Add(ChrW(191), "&iquest;")
			.Add(ChrW(207), "&Iuml;")
			.Add(ChrW(239), "&iuml;")
			.Add(ChrW(171), "&laquo;")
			.Add(ChrW(8249), "&lt;")
			.Add(ChrW(175), "&masr;")
			.Add(ChrW(181), "&micro;")
			.Add(ChrW(183), "&middot;")
			.Add(ChrW(160), "&nbsp;")
			.Add(ChrW(172), "&not;")
			.Add(ChrW(209), "&Ntilde;")
			.Add(ChrW(241), "&ntilde;")
			.Add(ChrW(211), "&Oacute;")
			.Add(ChrW(243), "&oacute;")
			.Add(ChrW(212), "&Ocirc;")
			.Add(ChrW(244), "&ocirc;")
			.Add(ChrW(339), "&oelig;")
			.Add(ChrW(210), "&Ograve;")
			.Add(ChrW(242), "&ograve;")
			.Add(ChrW(170), "&ordf;")
			.Add(ChrW(186), "&ordm;")
			.Add(ChrW(216), "&Oslash;")
			.Add(ChrW(248), "&oslash;")
			.Add(ChrW(213), "&Otilde;")
			.Add(ChrW(245), "&otilde;")
			.Add(ChrW(214), "&Ouml;")
			.Add(ChrW(246), "&ouml;")
			.Add(ChrW(182), "&para;")
			.Add(ChrW(177), "&plusmn;")
			.Add(ChrW(163), "&pound;")
			.Add(ChrW(34), "&quot;")
			.Add(ChrW(187), "&raquo;")
			.Add(ChrW(174), "&reg;")
			.Add(ChrW(167), "&sect;")
			.Add(ChrW(173), "&shy;")
			.Add(ChrW(185), "&sup1;")
			.Add(ChrW(178), "&sup2;")
			.Add(ChrW(179), "&sup3;")
			.Add(ChrW(223), "&szlig;")
			.Add(ChrW(222), "&thorn;")
			.Add(ChrW(254), "&thorn;")
			.Add(ChrW(215), "&times;")
			.Add(ChrW(218), "&Uacute;")
			.Add(ChrW(250), "&uacute;")
			.Add(ChrW(219), "&Ucirc;")
			.Add(ChrW(251), "&ucirc;")
			.Add(ChrW(217), "&Ugrave;")
			.Add(ChrW(249), "&ugrave;")
			.Add(ChrW(168), "&uml;")
			.Add(ChrW(220), "&Uuml;")
			.Add(ChrW(252), "&uuml;")
			.Add(ChrW(221), "&Yacute;")
			.Add(ChrW(253), "&yacute;")
			.Add(ChrW(165), "&yen")
			.Add(ChrW(376), "&Yuml;")
			.Add(ChrW(255), "&yuml;")
		End With
	End Sub
	''' <summary>
	''' Returns the distinct FichierFTP names in first-seen order, so a course file shared by
	''' several specials is listed once. ListeImportCourseFTP must be set, since reading Length on
	''' Nothing throws.
	''' </summary>
	Public Function GetListeImportCourseFTP() As String()
		Dim NumLigne As Integer
		Dim ListeImportCourseTmp As Generic.List(Of String) = New Generic.List(Of String)

		For NumLigne = 0 To Me.ListeImportCourseFTP.Length - 1
			If Not ListeImportCourseTmp.Contains(Me.ListeImportCourseFTP(NumLigne).FichierFTP) Then
				ListeImportCourseTmp.Add(Me.ListeImportCourseFTP(NumLigne).FichierFTP)
			End If
		Next

		Return ListeImportCourseTmp.ToArray
	End Function

	''' <summary>
	''' One imported special: FichierFTP is the base name of the file under LiveEnduro, with .tmp
	''' before extraction; NumeroTour selects which passages count; NomManche is its column header.
	''' </summary>
	Public Structure ParamImportCourseFTP
		Dim FichierFTP As String
		Dim NumeroTour As Integer
		Dim NomManche As String
	End Structure
End Class
