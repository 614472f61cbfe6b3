' Lets the user tick folders and races of the event open in FormMain and export them as XML in one
' of three formats picked in a combo box. For FFSA and ITS, btOK_Click asks for a folder and
' GenererFichiersFFSA builds an index file, HORAIRES.XML. For each ticked folder it calls
' GenererFichierEngages, and for each ticked race it calls GenererFichierSeance or
' GenererFichierCourse. The two formats differ only in whether ids are sequential positions or the
' records' own Id. For FIM, a save dialog gives a file name and GenererFichiersFIM writes one
' document per ticked race or merge. Every generator learns what is ticked from
' ObtenirFichiersGenerer, and the chosen format and output folder are written back to
' FormDemarrage.MySettings.
Imports System.Xml
Imports System.IO
Imports Syvivex.MyTrace
Imports Syvivex.Fonctions.Conversion

''' <summary>
''' The form has no fields of its own: the tree tvListeCourse, the combo cbExportXML and the shared
''' FormDemarrage.MySettings carry all the state passed between the constructor, the button handlers
''' and the generators.
''' </summary>
Public Class FormExportXML

    ''' <summary>
    ''' The controls exist only after InitializeComponent, so filling texts, the combo and the tree
    ''' must follow it; the tree is read from FormMain.MonEvenementOuvert, which must already hold
    ''' an opened event when this form is created.
    ''' </summary>
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        AfficherTexteCulture()
        AfficherListeCourse()
        ' The image list comes from a shared helper and is attached after the folder and race
        ' nodes have been added.
        tvListeCourse.ImageList = Syvivex.Fonctions.Image.GetImageList()
    End Sub

    ''' <summary>
    ''' Charge les images et le textes en fonction de la culture
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AfficherTexteCulture()
        ' Texts come from the resource file of the current culture, so captions follow the UI
        ' language while the format names below stay fixed.
        Me.Text = My.Resources.lang.ExportXML
        lblTypeExport.Text = My.Resources.lang.Type & " :"
        ' The item order is a contract: index 0 is FFSA, 1 is FIM and 2 is ITS, matched by the
        ' Select Case in btOK_Click and stored as a number in MySettings.TypeExportXML, so
        ' inserting or reordering items changes what saved settings mean.
        cbExportXML.Items.Add("FFSA")
        cbExportXML.Items.Add("FIM")
        cbExportXML.Items.Add("ITS")
        ' A saved index is reused only while it is below the item count; for example a stored 2
        ' selects ITS, while a stored 5 falls back to 0, FFSA.
        If FormDemarrage.MySettings.TypeExportXML < cbExportXML.Items.Count Then
            cbExportXML.SelectedIndex = FormDemarrage.MySettings.TypeExportXML
        Else
            cbExportXML.SelectedIndex = 0
        End If

        ' The colon is appended to the translated text rather than stored in the resource, as for
        ' lblTypeExport above.
        lblListeCourseExporter.Text = My.Resources.lang.SelectionnerCourseExporter & " :"

        btOK.Text = My.Resources.lang.OK
        btFermer.Text = My.Resources.lang.Fermer
    End Sub

    ''' <summary>
    ''' Affiche la liste des courses pouvant exporter
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AfficherListeCourse()
        Dim NoeudsDossier() As TreeNode

        ' Builds the node array from the folder of the open event; the boolean flags are passed to
        ' Evenement.AfficherNoeudDossiers as they stand.
        NoeudsDossier = Evenement.AfficherNoeudDossiers(FormMain.MonEvenementOuvert.Path, False, True, True, True, False)

        ' The helper may return Nothing, and TreeView.Nodes.AddRange rejects a null array, so the
        ' tree is simply left empty in that case.
        If NoeudsDossier IsNot Nothing Then
            tvListeCourse.Nodes.AddRange(NoeudsDossier)
        End If

        ' Expanding everything shows the races under each folder at once, so they can be ticked
        ' without opening folders one by one.
        tvListeCourse.ExpandAll()
    End Sub

    ''' <summary>
    ''' Retourne un tableau de tous les fichiers de courses à extraire
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ObtenirFichiersGenerer() As String()
        ' Only two tree levels are walked: the root nodes and their direct children. Each checked
        ' node contributes its Tag as a string, and callers treat that string as a file path: FFSA
        ' compares it with PathFichier, FIM looks for "Race" or "Merge" in it. A folder's path is
        ' listed before the paths of its own ticked children, and every checked node must carry a
        ' Tag.
        Dim listeFichier As New List(Of String)
        For n As Integer = 0 To tvListeCourse.Nodes.Count - 1
            If tvListeCourse.Nodes(n).Checked = True Then
                listeFichier.Add(tvListeCourse.Nodes(n).Tag.ToString)
            End If
            For i As Integer = 0 To tvListeCourse.Nodes(n).Nodes.Count - 1
                If tvListeCourse.Nodes(n).Nodes(i).Checked = True Then
                    listeFichier.Add(tvListeCourse.Nodes(n).Nodes(i).Tag.ToString)
                End If
            Next
        Next
        ' With nothing ticked the array is empty: FFSA then writes an index holding only an empty
        ' horaires element, and FIM writes no file.
        Return listeFichier.ToArray()
    End Function

    ''' <summary>
    ''' Création des fichier com FFSA départ, engagé et classe
    ''' </summary>
    ''' <param name="IdGuid">False = ID numérique / True = ID Guid</param>
    ''' <remarks></remarks>
    Friend Sub GenererFichiersFFSA(ByVal IdGuid As Boolean)
        'Déclaration des objets
        Dim XmlNomFichier As XmlDocument
        ' The work runs in two passes over the whole event, folders first and then races.
        ' HORAIRES.XML is built in memory while each ticked item writes its own file immediately,
        ' and the index is saved only at the very end. IdGuid chooses the id style: False numbers
        ' entries by their position plus one, True uses the record's Id. The first exception stops
        ' everything left, is traced and shown to the user, and files already written stay on
        ' disk.
        Dim J0Nom As String
        Dim J0NomPrec As String
        Dim myXmlElementHoraires As XmlElement         '<horaires>
        Dim myXmlElementListeEngages As XmlElement     '<listeEngages id="ID">
        Dim myXmlElementDates As XmlElement            '<jourEpreuve>
        Dim myXmlElementHeure As XmlElement            '<heure id="" time="">
        Dim myXmlElement As XmlElement                 'Element tampon
        Dim LesDossier() As Dossier
        Dim IndexDossier As Integer
        Dim LesFichiers() As String
        Dim LesCourses() As Course
        Dim IndexFichier As Integer
        ' Holds the folder numbers in the same order as LesDossier, so Array.IndexOf on a race's
        ' NumeroDossier gives back the position of its folder.
        Dim NoFichierEngages() As Integer
        ' Per-folder file counters with a single column (second index always 0): NoFichierCourse
        ' counts races whose TypeClassement is not 0, NoFichier counts those with TypeClassement
        ' 0, and both start at 1.
        Dim NoFichierCourse(,) As Integer
        Dim NoFichier(,) As Integer
        ' Declared outside the Try with Nothing so that the Finally block can close the stream
        ' only if it was actually opened.
        Dim LectureFichier As FileStream = Nothing

        Try
            'Recherche pour savoir si un fichier est cocher ou pas
            LesFichiers = ObtenirFichiersGenerer()

            'Creation du fichier XML
            XmlNomFichier = New XmlDocument
            ' XmlDocument.Save to a stream uses the encoding named in this declaration, so the
            ' index file is written as ISO-8859-1; every file generated for FFSA and ITS declares
            ' the same encoding.
            XmlNomFichier.AppendChild(XmlNomFichier.CreateXmlDeclaration("1.0", "ISO-8859-1", Nothing))

            'Génération du fichier de HORAIRES.XML
            myXmlElementHoraires = XmlNomFichier.CreateElement("horaires")
            ' Every folder of the event is read here, ticked or not, so that positions, file names
            ' and the number table stay the same whatever the user selected.
            LesDossier = Dossier.ObtenirTousDossier(FormMain.MonEvenementOuvert.Path)

            ' The arrays are sized from the folder count so that each folder position has its own
            ' folder number and its own two counters.
            ReDim NoFichierEngages(LesDossier.Length - 1)   'Tableau des N° de section
            ReDim NoFichier(LesDossier.Length - 1, 0)       'N° du fichier XML à créér
            ReDim NoFichierCourse(LesDossier.Length - 1, 0) 'N° du fichier XML Course à créér

            ' Loops over all folders to fill the number table and reset the counters to 1; only
            ' ticked folders then add a listeEngages entry and write an entrants file.
            For IndexFichier = 0 To LesDossier.Length - 1
                NoFichierEngages(IndexFichier) = Fichiers.ObtenirNumeroDossier(LesDossier(IndexFichier).PathFichier)
                NoFichier(IndexFichier, 0) = 1
                NoFichierCourse(IndexFichier, 0) = 1

                ' A folder is exported only when its own PathFichier appears among the ticked
                ' Tags, so ticking only some of its races does not export its entrants.
                If LesFichiers.Contains(LesDossier(IndexFichier).PathFichier) = True Then

                    'Détermine le fichier XML à créer (contenu engagés ou classés)
                    myXmlElementListeEngages = XmlNomFichier.CreateElement("listeEngages")

                    If IdGuid = False Then
                        ' Example: the third folder of the event gets id "3" in FFSA, whatever
                        ' else is ticked; with IdGuid set it gets the folder's Id instead.
                        myXmlElementListeEngages.SetAttribute("id", (IndexFichier + 1).ToString)
                    Else
                        myXmlElementListeEngages.SetAttribute("id", LesDossier(IndexFichier).Id.ToString)
                    End If

                    'Création de la rubrique "Section" (catégorie)
                    myXmlElement = XmlNomFichier.CreateElement("categorie")
                    myXmlElement.InnerText = LesDossier(IndexFichier).NomDossier
                    myXmlElementListeEngages.AppendChild(myXmlElement)

                    'Création de la rubrique "nomFichier" (EngageN°.xml)
                    myXmlElement = XmlNomFichier.CreateElement("nomFichier")
                    ' The name comes from the folder position, never from the Id: the third folder
                    ' gives ENGAGES3.XML in both formats. The same element's text is then reused
                    ' as the file name, so the index and the file written on disk always agree.
                    myXmlElement.InnerText = "ENGAGES" & (IndexFichier + 1).ToString & ".XML"
                    myXmlElementListeEngages.AppendChild(myXmlElement)

                    'Création du fichier xml contenant les engagés
                    GenererFichierEngages(FormDemarrage.MySettings.RepertoireExportXML & "\" & myXmlElement.InnerText, Fichiers.ObtenirFichierConcurrent(LesDossier(IndexFichier).PathFichier))

                    'Création de la rubrique "caraFichier" (type du contenu XML)
                    myXmlElement = XmlNomFichier.CreateElement("caraFichier")
                    ' The type attribute tells a reader of the index what the referenced file
                    ' contains: "engages" here, "chronos" or "mancheQualif" for races.
                    myXmlElement.SetAttribute("type", "engages")
                    myXmlElementListeEngages.AppendChild(myXmlElement)

                    ' Folder entries come first under horaires, before any day section built by
                    ' the race pass below.
                    myXmlElementHoraires.AppendChild(myXmlElementListeEngages)

                End If
            Next
            'Ajout de la section horaire dans les documents XML
            XmlNomFichier.AppendChild(myXmlElementHoraires)

            ' Day sections follow the order in which this array lists the races: a new jourEpreuve
            ' starts each time the day label differs from that of the previous exported race, so
            ' the same day could open more than one section if the array is not ordered by date.
            LesCourses = Course.ObtenirToutesCourses(FormMain.MonEvenementOuvert.Path, -1)

            'Génération des fichiers de CHRONOS et de COURSES
            J0NomPrec = ""
            ' No day section is open yet; the first exported race always opens one because its
            ' label never equals the empty J0NomPrec.
            myXmlElementDates = Nothing

            ' Walks every race, ticked or not; the counter increment at the end of the body runs
            ' for each iteration, not only for exported races.
            For IndexFichier = 0 To LesCourses.Length - 1
                If LesFichiers.Contains(LesCourses(IndexFichier).PathFichier) = True Then

                    'Test si le nom de la date a changée
                    J0Nom = Globalization.CultureInfo.InvariantCulture.TextInfo.ToTitleCase(LesCourses(IndexFichier).DateHeure.ToString("dddd dd\/MM"))

                    ' The label is the weekday name in the current culture, then two-digit day and
                    ' month separated by a literal slash, and ToTitleCase capitalises the first
                    ' letter of each word, so a lower-case French weekday comes out capitalised.
                    If J0Nom <> J0NomPrec Then

                        ' The previous section is appended to horaires only when the day changes;
                        ' the last section is appended after the loop ends.
                        J0NomPrec = J0Nom

                        'Ajout de la dernière section
                        If myXmlElementDates IsNot Nothing Then myXmlElementHoraires.AppendChild(myXmlElementDates)

                        'Création nouvelle section
                        myXmlElementDates = XmlNomFichier.CreateElement("jourEpreuve")
                        ' The formatted day label doubles as the section name, so it must stay
                        ' identical for races of the same day for them to share a section.
                        myXmlElementDates.SetAttribute("nom", J0Nom)

                    End If

                    'Création de la rubrique "heure"
                    myXmlElementHeure = XmlNomFichier.CreateElement("heure")
                    If IdGuid = False Then
                        ' The position counts all races of the event, so FFSA ids show gaps when
                        ' some races are not ticked; for example ticking only the first and fourth
                        ' race gives ids 1 and 4.
                        myXmlElementHeure.SetAttribute("id", (IndexFichier + 1).ToString)
                    Else
                        myXmlElementHeure.SetAttribute("id", LesCourses(IndexFichier).Id.ToString)
                    End If
                    ' The escaped h is a literal character and HH is the 24-hour clock, so a race
                    ' at five past two in the afternoon gives "14h05".
                    myXmlElementHeure.SetAttribute("time", LesCourses(IndexFichier).DateHeure.ToString("HH\hmm"))

                    'Création de la rubrique "categorie" (section)
                    myXmlElement = XmlNomFichier.CreateElement("categorie")
                    ' Maps the race's folder number back to a folder position; -1 means no folder
                    ' carries that number, and the category element is then left empty.
                    IndexDossier = Array.IndexOf(NoFichierEngages, LesCourses(IndexFichier).NumeroDossier)

                    If IndexDossier <> -1 Then
                        myXmlElement.InnerText = LesDossier(IndexDossier).NomDossier
                    Else
                        myXmlElement.InnerText = ""
                    End If
                    myXmlElementHeure.AppendChild(myXmlElement)

                    'Création de la rubrique "natureCourse" (Nom de la course)
                    myXmlElement = XmlNomFichier.CreateElement("natureCourse")
                    myXmlElement.InnerText = LesCourses(IndexFichier).NomCourse
                    myXmlElementHeure.AppendChild(myXmlElement)

                    ' TypeClassement 0 produces a timed session file (SEANCE, type chronos); any
                    ' other value produces a race classification file (COURSE, type mancheQualif).
                    If LesCourses(IndexFichier).TypeClassement = 0 Then
                        'Création de la rubrique "nomFichier" (Seance N°.xml)
                        myXmlElement = XmlNomFichier.CreateElement("nomFichier")
                        ' The name joins folder position plus one with the folder's session
                        ' counter padded by "00"; the folder at position 1 with its counter at 3
                        ' gives SEANCE2_03.XML. Counts of 100 or more print three digits.
                        myXmlElement.InnerText = "SEANCE" & (IndexDossier + 1).ToString & "_" & NoFichier(IndexDossier, 0).ToString("00") & ".XML"
                        myXmlElementHeure.AppendChild(myXmlElement)

                        'Création du fichier xml c'est un fichier de chronos
                        GenererFichierSeance(FormDemarrage.MySettings.RepertoireExportXML & "\" & myXmlElement.InnerText, Fichiers.ObtenirFichierConcurrent(LesCourses(IndexFichier).PathFichier))

                        'Création de la rubrique "caraFichier" (type du contenu XML)
                        myXmlElement = XmlNomFichier.CreateElement("caraFichier")
                        myXmlElement.SetAttribute("type", "chronos")
                        myXmlElementHeure.AppendChild(myXmlElement)
                    Else
                        'Création de la rubrique "nomFichier" (Course n°.xml)
                        myXmlElement = XmlNomFichier.CreateElement("nomFichier")
                        ' Same naming as for sessions but with the separate race counter: the
                        ' first classified race of the folder at position 0 gives COURSE1_01.XML,
                        ' even if that folder already has sessions.
                        myXmlElement.InnerText = "COURSE" & (IndexDossier + 1).ToString & "_" & NoFichierCourse(IndexDossier, 0).ToString("00") & ".XML"
                        myXmlElementHeure.AppendChild(myXmlElement)

                        'Création du fichier xml classement de la course
                        GenererFichierCourse(FormDemarrage.MySettings.RepertoireExportXML & "\" & myXmlElement.InnerText, Fichiers.ObtenirFichierConcurrent(LesCourses(IndexFichier).PathFichier))

                        'Création de la rubrique "caraFichier" (type du contenu XML)
                        myXmlElement = XmlNomFichier.CreateElement("caraFichier")
                        myXmlElement.SetAttribute("type", "mancheQualif")
                        myXmlElementHeure.AppendChild(myXmlElement)
                    End If
                    ' myXmlElementDates is never Nothing here, because the day test above always
                    ' runs for the first exported race and creates a section.
                    myXmlElementDates.AppendChild(myXmlElementHeure)

                End If

                'Incrémente le numero du fichier par section
                If LesCourses(IndexFichier).TypeClassement = 0 Then
                    ' Example: two ticked sessions of the folder at position 0 are written as
                    ' SEANCE1_01.XML and SEANCE1_02.XML, because the counter moves from 1 to 2
                    ' after the first.
                    NoFichier(IndexDossier, 0) += 1
                Else
                    NoFichierCourse(IndexDossier, 0) += 1
                End If

            Next

            'Ajout de la dernière section
            If myXmlElementDates IsNot Nothing Then myXmlElementHoraires.AppendChild(myXmlElementDates)
            ' Re-appending moves the root back into place now that it also holds the day sections,
            ' keeping it the document's single root element.
            XmlNomFichier.AppendChild(myXmlElementHoraires)

            'Création du fichier sur le hard disk
            LectureFichier = New FileStream(FormDemarrage.MySettings.RepertoireExportXML & "\" & "HORAIRES.XML", FileMode.Create, FileAccess.Write, FileShare.Read)
            ' FileMode.Create overwrites any HORAIRES.XML left in the folder by an earlier export,
            ' and FileShare.Read lets other programs read it while it is being written.
            XmlNomFichier.Save(LectureFichier)

        Catch Ex As Exception
            ' Reaching this point means the index was not saved, though per-item files written
            ' before the failure remain in the folder.
            TraceApp.Ecrire(Ex)
            MessageBox.Show(Ex.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Closes the index stream on both the success and the failure path.
            If LectureFichier IsNot Nothing Then LectureFichier.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Crée le fichier xml des concurrents 
    ''' </summary>
    ''' <param name="FichierXml">Nom du fichier XML</param>
    ''' <param name="FichierConcurrent">Nom du fichier concurrent à lire</param>
    ''' <remarks></remarks>
    Private Sub GenererFichierEngages(ByVal FichierXml As String, ByVal FichierConcurrent As String)
        ' Reads the competitors file, sorts the rows, and writes an engages root holding one
        ' pilote element per row. Any exception ends the method without message or trace, and the
        ' caller still references the file in its index.
        Dim LesConcurrents As Concurrents
        Dim LesConcurrentsTriee As List(Of DataSetElite.ConcurentsRow)
        Dim myXmlDocument As XmlDocument
        Dim myXmlElement As XmlElement
        Dim myXmlElementDescendant As XmlElement
        Dim myXmlElementRacine As XmlElement
        Dim LectureFichier As FileStream = Nothing

        Try
            LesConcurrents = New Concurrents(FichierConcurrent)
            LesConcurrentsTriee = New List(Of DataSetElite.ConcurentsRow)

            ' Select with no filter returns every row, hidden ones included, unlike the session
            ' and race files, which leave out rows whose StatutMasquer is True. The rows are
            ' copied into a list so a custom comparer can sort them.
            LesConcurrentsTriee.AddRange(LesConcurrents.dtConcurrents.Select())
            ' The order of the pilote elements, and so their ids, is whatever
            ' RowConcurrentComparer gives for the key "Numero".
            LesConcurrentsTriee.Sort(New RowConcurrentComparer("Numero"))

            myXmlDocument = New XmlDocument

            'Déclaration Standard
            myXmlDocument.AppendChild(myXmlDocument.CreateXmlDeclaration("1.0", "ISO-8859-1", Nothing))

            'Creation du déclarant
            myXmlElementRacine = myXmlDocument.CreateElement("engages")

            'Creation des concurrents
            For index As Integer = 0 To LesConcurrentsTriee.Count - 1

                myXmlElementDescendant = myXmlDocument.CreateElement("pilote")
                ' The id is the 1-based position after sorting, not the competitor number, which
                ' goes into numeroPilote.
                myXmlElementDescendant.SetAttribute("id", (index + 1).ToString)

                myXmlElement = myXmlDocument.CreateElement("numeroPilote")
                myXmlElement.InnerText = LesConcurrentsTriee(index).Numero
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("ecurie") 'Team
                myXmlElement.InnerText = LesConcurrentsTriee(index).Equipe
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("championnat") 'Groupe
                ' Here championnat receives Categorie, while the session file puts Groupe in
                ' championnat and Categorie in groupe; keep each format's mapping when editing
                ' either one.
                myXmlElement.InnerText = LesConcurrentsTriee(index).Categorie
                myXmlElementDescendant.AppendChild(myXmlElement)

                'Creation Nom Pilote1 (inverse Nom2/Nom)
                myXmlElement = myXmlDocument.CreateElement("nomPilote")
                myXmlElement.SetAttribute("id", "1")
                ' The first name prefers Nom2 and falls back to Nom only when Nom2 is empty; Nom3
                ' and Nom4 are added only when filled, so a row with Nom2 empty and Nom3 filled
                ' yields ids 1 (Nom) and 2 (Nom3) and no id 3.
                If LesConcurrentsTriee(index).Nom2 <> "" Then
                    myXmlElement.InnerText = LesConcurrentsTriee(index).Nom2
                Else
                    myXmlElement.InnerText = LesConcurrentsTriee(index).Nom
                End If
                myXmlElementDescendant.AppendChild(myXmlElement)

                'Creation Nom Pilote2
                If LesConcurrentsTriee(index).Nom3 <> "" Then
                    myXmlElement = myXmlDocument.CreateElement("nomPilote")
                    myXmlElement.SetAttribute("id", "2")
                    myXmlElement.InnerText = LesConcurrentsTriee(index).Nom3
                    myXmlElementDescendant.AppendChild(myXmlElement)
                End If

                'Creation Nom Pilote3
                If LesConcurrentsTriee(index).Nom4 <> "" Then
                    myXmlElement = myXmlDocument.CreateElement("nomPilote")
                    myXmlElement.SetAttribute("id", "3")
                    myXmlElement.InnerText = LesConcurrentsTriee(index).Nom4
                    myXmlElementDescendant.AppendChild(myXmlElement)
                End If

                myXmlElement = myXmlDocument.CreateElement("nationalite")
                myXmlElement.InnerText = LesConcurrentsTriee(index).Nationalite
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("materiel")
                myXmlElement.InnerText = LesConcurrentsTriee(index).Vehicule
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElementRacine.AppendChild(myXmlElementDescendant)

            Next

            myXmlDocument.AppendChild(myXmlElementRacine)

            ' FileMode.Create overwrites an ENGAGES file of the same name from an earlier export.
            LectureFichier = New FileStream(FichierXml, FileMode.Create, FileAccess.Write, FileShare.Read)
            myXmlDocument.Save(LectureFichier)

        Catch Ex As Exception

        Finally
            ' The Finally runs even when the silent Catch took the error, so the stream is never
            ' left open.
            If LectureFichier IsNot Nothing Then LectureFichier.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Crée le fichier xml de la "SEANCE XX.xml"
    ''' </summary>
    ''' <param name="FichierXml">Nom du fichier XML</param>
    ''' <param name="FichierConcurrent">Nom du fichier concurrent à lire</param>
    ''' <remarks></remarks>
    Private Sub GenererFichierSeance(ByVal FichierXml As String, ByVal FichierConcurrent As String)
        ' Writes the chronos file of a timed session: one pilote element per visible row, in
        ' Position order, with the split times, best lap, lap count, gap and best-lap speed. Like
        ' the entrants generator, it writes nothing and reports nothing on error.
        Dim LesConcurrents As Concurrents
        Dim LesConcurrentsTrie() As DataSetElite.ConcurentsRow
        Dim myXmlDocument As XmlDocument
        Dim myXmlElement As XmlElement
        Dim myXmlElementDescendant As XmlElement
        Dim myXmlElementRacine As XmlElement
        Dim LectureFichier As FileStream = Nothing

        Try

            LesConcurrents = New Concurrents(FichierConcurrent)
            ' Rows with StatutMasquer True are left out, and the rest are ordered by Position, so
            ' the id attribute and numeroClassement normally run together.
            LesConcurrentsTrie = LesConcurrents.dtConcurrents.Select("StatutMasquer=False", "Position")

            myXmlDocument = New XmlDocument

            'Declaration Standard
            myXmlDocument.AppendChild(myXmlDocument.CreateXmlDeclaration("1.0", "ISO-8859-1", Nothing))

            'Creation du déclarant
            myXmlElementRacine = myXmlDocument.CreateElement("chronos")

            'Creation des concurrents
            For index As Integer = 0 To LesConcurrentsTrie.Length - 1
                myXmlElementDescendant = myXmlDocument.CreateElement("pilote")
                myXmlElementDescendant.SetAttribute("id", (index + 1).ToString)

                myXmlElement = myXmlDocument.CreateElement("numeroClassement")
                ' numeroClassement is the overall Position, while the position element further
                ' down carries PositionCategorie, the rank within the category.
                myXmlElement.InnerText = LesConcurrentsTrie(index).Position.ToString
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("numeroPilote")
                myXmlElement.InnerText = LesConcurrentsTrie(index).Numero
                myXmlElementDescendant.AppendChild(myXmlElement)

                'Creation Nom Pilote1 (inverse Nom2)
                myXmlElement = myXmlDocument.CreateElement("nomPrenom")
                myXmlElement.SetAttribute("id", "1")
                If LesConcurrentsTrie(index).Nom2 <> "" Then
                    myXmlElement.InnerText = LesConcurrentsTrie(index).Nom2
                Else
                    myXmlElement.InnerText = LesConcurrentsTrie(index).Nom
                End If
                myXmlElementDescendant.AppendChild(myXmlElement)

                'Creation Nom Pilote2
                If LesConcurrentsTrie(index).Nom3 <> "" Then
                    myXmlElement = myXmlDocument.CreateElement("nomPrenom")
                    myXmlElement.SetAttribute("id", "2")
                    myXmlElement.InnerText = LesConcurrentsTrie(index).Nom3
                    myXmlElementDescendant.AppendChild(myXmlElement)
                End If

                'Creation Nom Pilote3
                If LesConcurrentsTrie(index).Nom4 <> "" Then
                    myXmlElement = myXmlDocument.CreateElement("nomPrenom")
                    myXmlElement.SetAttribute("id", "3")
                    myXmlElement.InnerText = LesConcurrentsTrie(index).Nom4
                    myXmlElementDescendant.AppendChild(myXmlElement)
                End If

                myXmlElement = myXmlDocument.CreateElement("nationalite")
                myXmlElement.InnerText = LesConcurrentsTrie(index).Nationalite
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("ecurie") 'Team
                myXmlElement.InnerText = LesConcurrentsTrie(index).Equipe
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("championnat") 'Groupe
                myXmlElement.InnerText = LesConcurrentsTrie(index).Groupe
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("materiel")
                myXmlElement.InnerText = LesConcurrentsTrie(index).Vehicule
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("position")
                myXmlElement.InnerText = LesConcurrentsTrie(index).PositionCategorie.ToString
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("groupe") ' Catégorie
                myXmlElement.InnerText = LesConcurrentsTrie(index).Categorie
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("chrono1")
                ' The three split times and the best lap are passed to ConversionHeure as
                ' milliseconds, with the same display and precision options for each.
                myXmlElement.InnerText = ConversionHeure.FromMillseconde(LesConcurrentsTrie(index).InterMT1, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme)
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("chrono2")
                myXmlElement.InnerText = ConversionHeure.FromMillseconde(LesConcurrentsTrie(index).InterMT2, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme)
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("chrono3")
                myXmlElement.InnerText = ConversionHeure.FromMillseconde(LesConcurrentsTrie(index).InterMT3, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme)
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("chrono")
                myXmlElement.InnerText = ConversionHeure.FromMillseconde(LesConcurrentsTrie(index).MeilleurTour, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme)
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("tour")
                ' "0.##" shows at most two decimals and drops trailing zeros, so 12 gives "12" and
                ' 12.5 gives "12.5"; it uses the current culture's decimal separator, unlike the
                ' speeds below.
                myXmlElement.InnerText = LesConcurrentsTrie(index).TotalNbTour.ToString("0.##")
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("ecart")
                myXmlElement.InnerText = LesConcurrentsTrie(index).Ecart1er
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElement = myXmlDocument.CreateElement("moyenneMeilleurTemps")
                ' The speed goes through Tronquer with 1, then is formatted "0.0" with the
                ' invariant culture, so the separator is always a dot and one decimal is always
                ' shown.
                myXmlElement.InnerText = Tronquer(LesConcurrentsTrie(index).VitesseMeilleur, 1).ToString("0.0", Globalization.CultureInfo.InvariantCulture)
                myXmlElementDescendant.AppendChild(myXmlElement)

                myXmlElementRacine.AppendChild(myXmlElementDescendant)

            Next

            ' The root is attached only after all pilote elements have been added, so an error
            ' part way through never saves a partial file.
            myXmlDocument.AppendChild(myXmlElementRacine)

            LectureFichier = New FileStream(FichierXml, FileMode.Create, FileAccess.Write, FileShare.Read)
            myXmlDocument.Save(LectureFichier)

        Catch Ex As Exception

        Finally
            If LectureFichier IsNot Nothing Then LectureFichier.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Creation du fichier xml de la "Course N°.XML"
    ''' </summary>
    ''' <param name="FichierXml">Nom du fichier XML</param>
    ''' <param name="FichierConcurrent">Nom du fichier concurrent à lire</param>
    ''' <remarks></remarks>
    Private Sub GenererFichierCourse(ByVal FichierXml As String, ByVal FichierConcurrent As String)
        ' StatutCompteur has 13 slots, indexed by status: slot 0 counts riders with status 0, and
        ' a non-zero status n uses slot n. LibelleStatut gives the wrapper element for status n at
        ' index n - 1, so status 1 opens pilote75 and status 5 opens piloteAbandon.
        Dim StatutCompteur(12) As Integer
        Dim LibelleStatut() As String = New String() {"pilote75", "piloteMoyenne115", "piloteSansTemps", "piloteSansTour", "piloteAbandon",
                                                      "piloteNonPartant", "piloteExcluManche", "piloteNonLigneArrivee", "piloteAnnulationtemps", "piloteExcluMeeting", "piloteDisqualifie", ""}
        Dim LesConcurrents As Concurrents
        Dim LesConcurrentsTrie() As DataSetElite.ConcurentsRow
        Dim myXmlDocument As XmlDocument
        Dim myXmlElement As XmlElement
        Dim elementPilote As XmlElement
        Dim myXmlElementDescendant As XmlElement
        Dim LectureFichier As FileStream = Nothing
        Dim IndexConcurrent As Integer

        Try
            'Ouvre le fichier des concurrents
            LesConcurrents = New Concurrents(FichierConcurrent)

            'Creation du fichier XML
            myXmlDocument = New XmlDocument

            'Declaration Standard
            myXmlDocument.AppendChild(myXmlDocument.CreateXmlDeclaration("1.0", "ISO-8859-1", Nothing))

            ' Hidden rows are dropped and the rest are taken in Position order; the status
            ' grouping below depends on this order.
            LesConcurrentsTrie = LesConcurrents.dtConcurrents.Select("StatutMasquer=False", "Position")

            'Creation du déclarant
            myXmlElementDescendant = myXmlDocument.CreateElement("resultats")
            Dim statutElement As XmlElement = Nothing

            'Creation des concurrents
            For IndexConcurrent = 0 To LesConcurrentsTrie.Length - 1
                ' Each pilote starts detached and is placed under resultats or under a status
                ' wrapper only at the end of the loop body.
                elementPilote = myXmlDocument.CreateElement("pilote")

                'Incrémente le compteur du statut (ex: ABS, EXC, ...etc)
                StatutCompteur(LesConcurrentsTrie(IndexConcurrent).Statut) += 1
                If LesConcurrentsTrie(IndexConcurrent).Statut <> 0 AndAlso StatutCompteur(LesConcurrentsTrie(IndexConcurrent).Statut) = 1 Then
                    ' A wrapper element is created only for the first row of each non-zero status;
                    ' later rows of that status reuse the current statutElement.
                    statutElement = myXmlDocument.CreateElement(LibelleStatut(LesConcurrentsTrie(IndexConcurrent).Statut - 1))
                End If

                ' The id counts riders within their own status, so statuses 0, 0, 5, 5, 0 in
                ' Position order give ids 1, 2, 1, 2, 3.
                elementPilote.SetAttribute("id", StatutCompteur(LesConcurrentsTrie(IndexConcurrent).Statut).ToString)

                'Crée la rubrique "numeroClassement"
                myXmlElement = myXmlDocument.CreateElement("numeroClassement")
                myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).Position.ToString
                elementPilote.AppendChild(myXmlElement)

                'Crée la rubrique "numeroPilote"
                myXmlElement = myXmlDocument.CreateElement("numeroPilote")
                myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).Numero
                elementPilote.AppendChild(myXmlElement)

                'Creation Nom Pilote1 (inverse Nom2)
                myXmlElement = myXmlDocument.CreateElement("nomPrenom")
                myXmlElement.SetAttribute("id", "1")
                If LesConcurrentsTrie(IndexConcurrent).Nom2 <> "" Then
                    myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).Nom2
                Else
                    myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).Nom
                End If
                elementPilote.AppendChild(myXmlElement)

                'Creation Nom Pilote2
                If LesConcurrentsTrie(IndexConcurrent).Nom3 <> "" Then
                    myXmlElement = myXmlDocument.CreateElement("nomPrenom")
                    myXmlElement.SetAttribute("id", "2")
                    myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).Nom3
                    elementPilote.AppendChild(myXmlElement)
                End If

                'Creation Nom Pilote3
                If LesConcurrentsTrie(IndexConcurrent).Nom4 <> "" Then
                    myXmlElement = myXmlDocument.CreateElement("nomPrenom")
                    myXmlElement.SetAttribute("id", "3")
                    myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).Nom4
                    elementPilote.AppendChild(myXmlElement)
                End If

                'Crée la rubrique "team"
                myXmlElement = myXmlDocument.CreateElement("ecurie")
                myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).Equipe
                elementPilote.AppendChild(myXmlElement)

                'Crée la rubrique "nationalité"
                myXmlElement = myXmlDocument.CreateElement("nationalite")
                myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).Nationalite
                elementPilote.AppendChild(myXmlElement)

                'Crée la rubrique "materiel"
                myXmlElement = myXmlDocument.CreateElement("materiel")
                myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).Vehicule
                elementPilote.AppendChild(myXmlElement)

                'Crée la rubrique "position"
                myXmlElement = myXmlDocument.CreateElement("position")
                myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).PositionCategorie.ToString
                elementPilote.AppendChild(myXmlElement)

                'Crée la rubrique "groupe" (Catégorie)
                myXmlElement = myXmlDocument.CreateElement("groupe")
                myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).Categorie
                elementPilote.AppendChild(myXmlElement)

                'Crée la rubrique Nombre Total de Tours de la course (réference pour l'ecart de tour)
                myXmlElement = myXmlDocument.CreateElement("nbreTotalTour")
                ' Unlike the session file, the lap total is published here as nbreTotalTour, with
                ' the same "0.##" formatting.
                myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).TotalNbTour.ToString("0.##")
                elementPilote.AppendChild(myXmlElement)

                'Crée la rubrique "total temps course"
                myXmlElement = myXmlDocument.CreateElement("chrono")
                ' The race total time is TotalTpsCumule, converted from milliseconds with the same
                ' options as the best lap and the penalty below.
                myXmlElement.InnerText = ConversionHeure.FromMillseconde(LesConcurrentsTrie(IndexConcurrent).TotalTpsCumule, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme)
                elementPilote.AppendChild(myXmlElement)

                'Crée la rubrique "écart"
                myXmlElement = myXmlDocument.CreateElement("ecart")
                myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).Ecart1er
                elementPilote.AppendChild(myXmlElement)

                'Crée la rubrique Vitesse Moyenne
                myXmlElement = myXmlDocument.CreateElement("moyenneVitesse")
                myXmlElement.InnerText = Tronquer(LesConcurrentsTrie(IndexConcurrent).VitesseMoyTotal, 1).ToString("0.0", Globalization.CultureInfo.InvariantCulture)
                elementPilote.AppendChild(myXmlElement)

                'Crée la rubrique Meilleur Tour
                myXmlElement = myXmlDocument.CreateElement("meilleurTemps")
                myXmlElement.InnerText = ConversionHeure.FromMillseconde(LesConcurrentsTrie(IndexConcurrent).MeilleurTour, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme)
                elementPilote.AppendChild(myXmlElement)

                'Crée la rubrique Tour du meilleur Tour
                myXmlElement = myXmlDocument.CreateElement("tourMeilleurTemps")
                myXmlElement.InnerText = LesConcurrentsTrie(IndexConcurrent).AuTour.ToString
                elementPilote.AppendChild(myXmlElement)

                'Crée la rubrique Vitesse Moyenne du meilleur Tour
                myXmlElement = myXmlDocument.CreateElement("moyenneMeilleurTemps")
                myXmlElement.InnerText = Tronquer(LesConcurrentsTrie(IndexConcurrent).VitesseMeilleur, 1).ToString("0.0", Globalization.CultureInfo.InvariantCulture)
                elementPilote.AppendChild(myXmlElement)

                'Créa la rubrique "penalite"
                myXmlElement = myXmlDocument.CreateElement("penalite")
                myXmlElement.InnerText = ConversionHeure.FromMillseconde(LesConcurrentsTrie(IndexConcurrent).PenaliteTpsCumule, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme)
                elementPilote.AppendChild(myXmlElement)

                ' Until a non-zero status row appears, pilote elements go straight under
                ' resultats. From then on each one goes into the most recently created wrapper,
                ' and that wrapper is appended again each time; appending an existing child moves
                ' it to the end of resultats.
                If statutElement IsNot Nothing Then
                    statutElement.AppendChild(elementPilote)
                    myXmlElementDescendant.AppendChild(statutElement)
                Else
                    myXmlElementDescendant.AppendChild(elementPilote)
                End If
            Next

            ' resultats becomes the single root only after every rider is placed, so the saved
            ' document is either complete or not written at all.
            myXmlDocument.AppendChild(myXmlElementDescendant)

            LectureFichier = New FileStream(FichierXml, FileMode.Create, FileAccess.Write, FileShare.Read)
            myXmlDocument.Save(LectureFichier)
        Catch Ex As Exception

        Finally
            If LectureFichier IsNot Nothing Then LectureFichier.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Création des fichier com pour la FIM
    ''' </summary>
    ''' <param name="Fichier">Nom du fichier</param>
    ''' <remarks></remarks>
    Friend Sub GenererFichiersFIM(ByVal Fichier As String)
        ' For each ticked path holding "Race" or "Merge", this reads the race, its folder and its
        ' competitors and writes one XML_DOCUMENT with a header (laps, circuit length) and a body
        ' (classification, weather, fastest lap). With a single ticked item the chosen file name
        ' is used as is; otherwise each document gets "[_legN]" before the extension, where N is
        ' the 1-based position in the ticked list, folders included. Example: ticking a folder and
        ' one race, with the name Resultat.xml, gives Resultat[_leg2].xml.
        Dim InfoFichier As String()
        Dim LesFichiers() As String
        Dim myXmlDocument As XmlDocument
        Dim myXmlElementH As XmlElement
        Dim myXmlElementPartie As XmlElement
        Dim myXmlElementSession As XmlElement
        Dim myXmlElementClassement As XmlElement
        Dim myXmlElementVitesseLead As XmlElement
        Dim LectureFichier As FileStream = Nothing
        Dim IndexConcurrent As Integer
        Dim IndexPilote As Integer
        Dim IndexFichier As Integer
        Dim LeCircuit As Dossier = Nothing
        Dim MaCourse As Course = Nothing
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaFusion As Fusion
        Dim ConcurrentArrive As Integer
        Dim StatutConcurent As Integer
        Dim LesConcurrentsTrieArrive() As DataSetElite.ConcurentsRow
        Dim LesConcurrentsTrieAll() As DataSetElite.ConcurentsRow

        Try

            'Récupère la liste des fichiers cochés dans la TreeView
            LesFichiers = ObtenirFichiersGenerer()

            'Boucle des fichiers Compris la course ou la fusion
            For IndexFichier = 0 To LesFichiers.Count - 1
                ' A path that is neither a race nor a merge, such as a folder, reads no competitors
                ' and writes no file.
                MesConcurrents = Nothing

                ' String.Contains is an ordinal, case-sensitive test on the whole path, so "Race"
                ' anywhere in it, even in a directory name, selects this branch before the Merge
                ' test is tried.
                If LesFichiers(IndexFichier).Contains("Race") = True Then
                    MaCourse = Course.LireParamCourse(LesFichiers(IndexFichier))
                    'Ouvre le fichier des dossiers et recupère le nom du circuit et la direction
                    LeCircuit = Dossier.LireParamDossier(Fichiers.ObtenirFichierParametreDossier(MaCourse.PathFichier, MaCourse.NumeroDossier.ToString))
                    ' The race's folder file supplies LeCircuit, used below for the circuit
                    ' length; the competitors file sits next to the race file.
                    MesConcurrents = New Concurrents(Fichiers.ObtenirFichierConcurrent(MaCourse.PathFichier))

                ElseIf LesFichiers(IndexFichier).Contains("Merge") = True Then
                    ' For a merge, competitors and circuit come from the merge itself, while laps,
                    ' date and weather come from the last file the merge lists.
                    MaFusion = Fusion.LireParamFusion(LesFichiers(IndexFichier))
                    'Ouvre le fichier des dossiers et recupère le nom du circuit et la direction
                    LeCircuit = Dossier.LireParamDossier(Fichiers.ObtenirFichierParametreDossier(MaFusion.PathFichier, MaFusion.NumeroDossier.ToString))
                    MesConcurrents = New Concurrents(Fichiers.ObtenirFichierConcurrent(MaFusion.PathFichier))

                    'Récupères les données de la course
                    If MaFusion.FichiersCourses.Last.Contains("Race") Then
                        ' Only the file name of the stored entry is kept and joined to the
                        ' directory of the ticked merge, so the merged files are looked up in the
                        ' merge's own folder.
                        MaCourse = Course.LireParamCourse(IO.Path.GetDirectoryName(LesFichiers(IndexFichier)) & "\" & IO.Path.GetFileName(MaFusion.FichiersCourses.Last))
                    Else
                        ' When the last entry is itself a merge, that merge is read and its own
                        ' last entry is taken as the race; this resolution goes one level deep
                        ' only.
                        MaFusion = Fusion.LireParamFusion(IO.Path.GetDirectoryName(LesFichiers(IndexFichier)) & "\" & IO.Path.GetFileName(MaFusion.FichiersCourses.Last))
                        MaCourse = Course.LireParamCourse(IO.Path.GetDirectoryName(LesFichiers(IndexFichier)) & "\" & IO.Path.GetFileName(MaFusion.FichiersCourses.Last))
                    End If

                End If

                'Contrôle si on a terminé d'ouvrir les données de la course ou la fusion
                If MesConcurrents IsNot Nothing Then

                    'Tri la données des concurrents arrivées
                    LesConcurrentsTrieArrive = MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND STATUT=0", "Position")
                    ' nb_classified counts visible rows with status 0 only; riders with any other
                    ' status are still listed below, as DNF.
                    ConcurrentArrive = LesConcurrentsTrieArrive.Length

                    'Tri la données des concurrents
                    LesConcurrentsTrieAll = MesConcurrents.dtConcurrents.Select("StatutMasquer=False", "Position")

                    'Creation du fichier XML
                    myXmlDocument = New XmlDocument

                    'Declaration Standard
                    myXmlDocument.AppendChild(myXmlDocument.CreateXmlDeclaration("1.0", "", Nothing))

                    'Creation du déclarant
                    myXmlElementH = myXmlDocument.CreateElement("XML_DOCUMENT")
                    ' The document date comes from the race's date and time, while
                    ' generation_datetime uses the local clock when the file is written.
                    myXmlElementH.SetAttribute("date", MaCourse.DateHeure.ToString("yyyyMMdd"))
                    myXmlElementH.SetAttribute("generation_datetime", Date.Now.ToString("yyyyMMddHHmmss"))

                    'Creation des données header
                    myXmlElementPartie = myXmlDocument.CreateElement("header")

                    'Creation des données de la session de la course
                    myXmlElementSession = myXmlDocument.CreateElement("session")
                    If MaCourse IsNot Nothing Then
                        ' laps is the lap count set on the race, not taken from the competitors,
                        ' and it is left empty when no race could be read.
                        myXmlElementSession.SetAttribute("laps", MaCourse.ToursCourse.ToString)
                    Else
                        myXmlElementSession.SetAttribute("laps", "")
                    End If
                    myXmlElementPartie.AppendChild(myXmlElementSession)

                    '''''''''''Creation des données données des circuits''''''''''''
                    myXmlElementSession = myXmlDocument.CreateElement("circuit")
                    ' The stored circuit length is multiplied by 1000, so 4.2 is written as
                    ' "4200".
                    myXmlElementSession.SetAttribute("length", (LeCircuit.MonCircuit.LongueurCircuit * 1000).ToString)
                    myXmlElementPartie.AppendChild(myXmlElementSession)
                    'Ajout des données header
                    myXmlElementH.AppendChild(myXmlElementPartie)

                    'Creation des données body dans le fichier XML
                    myXmlElementPartie = myXmlDocument.CreateElement("body")

                    'Creation Classement
                    myXmlElementSession = myXmlDocument.CreateElement("classification_info")
                    myXmlElementSession.SetAttribute("nb_classified", ConcurrentArrive.ToString)

                    'Creation des données concurrents
                    If LesConcurrentsTrieAll.Length <> 0 Then

                        For IndexConcurrent = 0 To LesConcurrentsTrieAll.Length - 1
                            myXmlElementClassement = myXmlDocument.CreateElement("classification")
                            ' Only status 0 rows carry their Position; every other status is
                            ' written as "DNF", though such rows stay in Position order.
                            If LesConcurrentsTrieAll(IndexConcurrent).Statut = 0 Then
                                myXmlElementClassement.SetAttribute("pos", LesConcurrentsTrieAll(IndexConcurrent).Position.ToString)
                            Else
                                myXmlElementClassement.SetAttribute("pos", "DNF")
                            End If

                            ' Example: 2.5 points become "25" and 12 points become "120".
                            myXmlElementClassement.SetAttribute("points", (LesConcurrentsTrieAll(IndexConcurrent).Points * 10).ToString) 'Les points doivent être multiplié par 10 selon la FIM
                            myXmlElementClassement.SetAttribute("team_number", LesConcurrentsTrieAll(IndexConcurrent).Numero.ToString)
                            myXmlElementClassement.SetAttribute("team_lic_no", LesConcurrentsTrieAll(IndexConcurrent).Licence)
                            myXmlElementClassement.SetAttribute("team_name", LesConcurrentsTrieAll(IndexConcurrent).Nom)
                            myXmlElementClassement.SetAttribute("bike_name", LesConcurrentsTrieAll(IndexConcurrent).Vehicule)

                            'Boucle le nom des pilotes
                            For IndexPilote = 1 To 8
                                ' Columns Nom1 to Nom8 and Licence1 to Licence8 are read by name,
                                ' so the table must contain all eight pairs. A rider's attributes
                                ' are written only when its name is filled: Nom1 and Nom3 filled
                                ' give rider1_ and rider3_ attributes and nothing for rider2.
                                If LesConcurrentsTrieAll(IndexConcurrent)("Nom" & IndexPilote).ToString <> "" Then
                                    myXmlElementClassement.SetAttribute("rider" & IndexPilote.ToString & "_lic_no", LesConcurrentsTrieAll(IndexConcurrent)("Licence" & IndexPilote).ToString)
                                    myXmlElementClassement.SetAttribute("rider" & IndexPilote.ToString & "_fullname", LesConcurrentsTrieAll(IndexConcurrent)("Nom" & IndexPilote).ToString)
                                End If
                            Next

                            ' The total lap count is written with the current culture's decimal
                            ' separator, as in the FFSA files.
                            myXmlElementClassement.SetAttribute("total_lap", LesConcurrentsTrieAll(IndexConcurrent).TotalNbTour.ToString("0.##"))

                            ' A total time equal to Constantes.TEMPS_MAX gives no race time, and
                            ' the lap delay becomes the leader's whole lap total.
                            If LesConcurrentsTrieAll(IndexConcurrent).TotalTpsCumule <> Constantes.TEMPS_MAX Then
                                If LesConcurrentsTrieAll(IndexConcurrent).Statut = 0 Then
                                    ' race_time is the raw TotalTpsCumule number, not a formatted
                                    ' time like the FFSA files, and it is written only for status
                                    ' 0.
                                    myXmlElementClassement.SetAttribute("race_time", LesConcurrentsTrieAll(IndexConcurrent).TotalTpsCumule.ToString)
                                    ' The leader is the first row in Position order: a leader on
                                    ' 20 laps and a rider on 18 give lap_delay "2". This
                                    ' difference uses the default ToString, not "0.##".
                                    myXmlElementClassement.SetAttribute("lap_delay", (LesConcurrentsTrieAll(0).TotalNbTour - LesConcurrentsTrieAll(IndexConcurrent).TotalNbTour).ToString)
                                Else
                                    myXmlElementClassement.SetAttribute("race_time", "")
                                    myXmlElementClassement.SetAttribute("lap_delay", (LesConcurrentsTrieAll(0).TotalNbTour - LesConcurrentsTrieAll(IndexConcurrent).TotalNbTour).ToString)
                                End If
                            Else
                                myXmlElementClassement.SetAttribute("race_time", "")
                                ' Example: with the leader on 20 laps, a rider whose time is the
                                ' maximum value gets lap_delay "20".
                                myXmlElementClassement.SetAttribute("lap_delay", LesConcurrentsTrieAll(0).TotalNbTour.ToString("0.##"))
                            End If

                            myXmlElementSession.AppendChild(myXmlElementClassement)
                        Next
                    End If

                    'Ajout classement
                    myXmlElementPartie.AppendChild(myXmlElementSession)

                    'Creation Meteo
                    myXmlElementSession = myXmlDocument.CreateElement("meteo")
                    If MaCourse IsNot Nothing Then
                        ' Meteo 0, 1 and 2 map to Excellent, Dry and Wet; any other value leaves
                        ' trackcondition_text off the element, while a missing race writes it
                        ' empty.
                        Select Case MaCourse.Meteo
                            Case 0
                                myXmlElementSession.SetAttribute("trackcondition_text", "Excellent")
                            Case 1
                                myXmlElementSession.SetAttribute("trackcondition_text", "Dry")
                            Case 2
                                myXmlElementSession.SetAttribute("trackcondition_text", "Wet")
                        End Select
                    Else
                        myXmlElementSession.SetAttribute("trackcondition_text", "")
                    End If

                    'Ajout meteo
                    myXmlElementPartie.AppendChild(myXmlElementSession)

                    'Tri la données des concurrents toutes confondues
                    LesConcurrentsTrieAll = MesConcurrents.dtConcurrents.Select("StatutMasquer=False", "MeilleurTour, AuTour")

                    'Creation des données statistics
                    myXmlElementSession = myXmlDocument.CreateElement("statistics")
                    ' The competitors were just re-sorted by MeilleurTour, ties broken by AuTour,
                    ' so row 0 is treated as the holder of the fastest lap.
                    myXmlElementVitesseLead = myXmlDocument.CreateElement("fastestlap")

                    If LesConcurrentsTrieAll.Length <> 0 Then
                        ' lap_time is read from TotalMeilleurTour, while the sort above used
                        ' MeilleurTour.
                        myXmlElementVitesseLead.SetAttribute("lap_time", LesConcurrentsTrieAll(0).TotalMeilleurTour.ToString)
                        myXmlElementVitesseLead.SetAttribute("num_lap", LesConcurrentsTrieAll(0).AuTour.ToString)
                        ' PiloteMeilleurTour 0 means the team's own Licence is used; a value n
                        ' reads column "Licence" followed by n.
                        StatutConcurent = LesConcurrentsTrieAll(0).PiloteMeilleurTour
                        If StatutConcurent = 0 Then
                            InfoFichier = LesConcurrentsTrieAll(0).Licence.Split(";"c)
                        Else
                            InfoFichier = LesConcurrentsTrieAll(0)("Licence" & StatutConcurent).ToString.Split(";"c)
                        End If
                        ' The licence text is split on semicolons, and an id is taken only when
                        ' there are exactly three parts: "A;B;C" gives "A", any other shape gives
                        ' an empty rider_id.
                        If InfoFichier.Length = 3 Then
                            myXmlElementVitesseLead.SetAttribute("rider_id", InfoFichier(0))
                        Else
                            myXmlElementVitesseLead.SetAttribute("rider_id", "")
                        End If
                        ' team_id always comes from the team's own Licence, with the same
                        ' three-part rule.
                        InfoFichier = LesConcurrentsTrieAll(0).Licence.Split(";"c)
                        If InfoFichier.Length = 3 Then
                            myXmlElementVitesseLead.SetAttribute("team_id", InfoFichier(0))
                        Else
                            myXmlElementVitesseLead.SetAttribute("team_id", "")
                        End If
                    End If

                    'Creation des données stats
                    myXmlElementSession.AppendChild(myXmlElementVitesseLead)

                    'Creation des stats form
                    myXmlElementPartie.AppendChild(myXmlElementSession)

                    'Ajout des données body
                    myXmlElementH.AppendChild(myXmlElementPartie)
                    ' The document is saved only after its root holds both the header and the
                    ' body.
                    myXmlDocument.AppendChild(myXmlElementH)

                    'Création du fichier sur le hard disk
                    If LesFichiers.Count = 1 Then
                        'Création fichier avec le même numéro
                        LectureFichier = New FileStream(Fichier, FileMode.Create, FileAccess.Write, FileShare.Read)
                    Else
                        'Création d'autres fichiers supplémentaires
                        LectureFichier = New FileStream(IO.Path.Combine(IO.Path.GetDirectoryName(Fichier), IO.Path.GetFileNameWithoutExtension(Fichier) & "[_leg" & (IndexFichier + 1).ToString & "].xml"), FileMode.Create, FileAccess.Write, FileShare.Read)
                    End If
                    ' The stream is closed right after each save so each leg file is released
                    ' before the next one is opened. If an error is thrown later, the Finally
                    ' closes the last stream again, and closing a FileStream twice raises no
                    ' error.
                    myXmlDocument.Save(LectureFichier)
                    LectureFichier.Close()
                End If
            Next

        Catch Ex As Exception
            ' Unlike the per-file FFSA generators, an error here is traced, and it ends the whole
            ' FIM export, including the remaining legs.
            TraceApp.Ecrire(Ex)

        Finally
            ' Covers the case where an exception occurs between opening a leg's stream and the
            ' in-loop Close.
            If LectureFichier IsNot Nothing Then LectureFichier.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The chosen format is stored in the settings before any dialog opens, so it is kept even if
    ''' the user cancels. The tree's ticks are cleared at the end of every click, whether the export
    ''' ran, failed or was cancelled.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOK.Click
        Dim i As Integer
        Dim j As Integer

        FolderBrowserDialog1.SelectedPath = FormDemarrage.MySettings.RepertoireExportXML
        SaveFileDialog1.InitialDirectory = FormDemarrage.MySettings.RepertoireExportXML

        ' Saved as the combo index, so it follows the item order set in AfficherTexteCulture.
        FormDemarrage.MySettings.TypeExportXML = cbExportXML.SelectedIndex

        Select Case cbExportXML.SelectedIndex
            Case 0, 2 'FFSA ou ITS
                SaveFileDialog1.Filter = My.Resources.lang.Fichiers & " XML (*.xml)|*.xml"
                If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                    ' The folder must be stored before calling the generator, because
                    ' GenererFichiersFFSA and its helpers build every output path from
                    ' RepertoireExportXML.
                    FormDemarrage.MySettings.RepertoireExportXML = FolderBrowserDialog1.SelectedPath
                    If cbExportXML.SelectedIndex = 0 Then  'Création format FFSA
                        GenererFichiersFFSA(False)
                    Else                                   'Création format ITS
                        ' ITS reuses the FFSA writer with IdGuid True, so ids in HORAIRES.XML
                        ' become the records' own Id, while file names keep the position-based
                        ' numbering.
                        GenererFichiersFFSA(True)
                    End If
                End If

            Case 1 'FIM
                SaveFileDialog1.Filter = My.Resources.lang.Fichiers & " XML (*.xml)|*.xml"
                ' The suggested name is the current year followed by "_000_00.xml"; the user can
                ' change it in the dialog.
                SaveFileDialog1.FileName = Date.Now.Year.ToString & "_000_00.xml"

                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    ' Only the directory is remembered, to open the dialogs there next time; the
                    ' full chosen name is what GenererFichiersFIM writes to or derives leg names
                    ' from.
                    FormDemarrage.MySettings.RepertoireExportXML = IO.Path.GetDirectoryName(SaveFileDialog1.FileName)
                    GenererFichiersFIM(SaveFileDialog1.FileName)  'Création format FIM
                End If

        End Select

        '---- Déselection de la liste
        For i = 0 To tvListeCourse.Nodes.Count - 1
            ' Unticking both levels leaves the tree ready for a new selection after each export.
            tvListeCourse.Nodes(i).Checked = False   'Déselectionne le dossier
            For j = 0 To tvListeCourse.Nodes(i).Nodes.Count - 1
                tvListeCourse.Nodes(i).Nodes(j).Checked = False   'Déselectionne la course du dossier
            Next
        Next
    End Sub

    ''' <summary>
    ''' One handler serves both buttons: the sender decides whether to tick or untick, and both
    ''' levels of the tree are set.
    ''' </summary>
    Private Sub btSelectionnerTout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSelectionnerTout.Click, btDeselectionnerTout.Click
        Dim i As Integer
        Dim j As Integer
        Dim Selectionner As Boolean

        ' Any sender other than btSelectionnerTout, in practice btDeselectionnerTout, clears the
        ' ticks.
        If sender Is btSelectionnerTout Then
            Selectionner = True
        Else
            Selectionner = False
        End If

        For i = 0 To tvListeCourse.Nodes.Count - 1
            tvListeCourse.Nodes(i).Checked = Selectionner
            For j = 0 To tvListeCourse.Nodes(i).Nodes.Count - 1
                tvListeCourse.Nodes(i).Nodes(j).Checked = Selectionner
            Next
        Next
    End Sub

    ''' <summary>
    ''' Ticks or unticks the folder of the selected node and all of its races; with nothing selected
    ''' the click does nothing.
    ''' </summary>
    Private Sub btSelectionnerToutDossier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSelectionnerToutDossier.Click, btDeselectionnerToutDossier.Click
        Dim IndexDossier As Integer
        Dim IndexCourse As Integer
        Dim Selectionner As Boolean

        If sender Is btSelectionnerToutDossier Then
            Selectionner = True
        Else
            Selectionner = False
        End If

        If tvListeCourse.SelectedNode IsNot Nothing Then

            ' A root node is the folder itself; a child node is a race, so its parent's index
            ' identifies the folder among the root nodes.
            If tvListeCourse.SelectedNode.Parent Is Nothing Then
                IndexDossier = tvListeCourse.SelectedNode.Index
            Else
                IndexDossier = tvListeCourse.SelectedNode.Parent.Index
            End If

            ' The folder node is set along with its races, so the FFSA export also writes that
            ' folder's entrants file.
            tvListeCourse.Nodes(IndexDossier).Checked = Selectionner
            For IndexCourse = 0 To tvListeCourse.Nodes(IndexDossier).Nodes.Count - 1
                tvListeCourse.Nodes(IndexDossier).Nodes(IndexCourse).Checked = Selectionner
            Next
        End If
    End Sub

End Class
