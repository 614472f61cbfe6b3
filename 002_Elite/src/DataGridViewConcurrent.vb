' Turns a DataGridView into a competitor grid whose columns come from a layout list of PoliceTexte
' entries. AfficherColonnes reads that list from an XML file or builds a per-type default, and it
' appends one InfoN column per race plus a ranking column when a race, fusion or championship is
' given. AfficherConcurrents fills the unbound rows, tags each row with the competitor Id and
' colours the times. Header clicks build the sort string mTriActif, which TrierColonnes applies.
' Releasing the left button over most headers saves the layout through SauvegarderColonnes, which
' strips and re-adds the race columns around the write. AfficherColonnes must run first, because
' it sets the state every other method reads.
Imports System.ComponentModel

Public Class DataGridViewConcurrent
    Inherits DataGridView

#Region "Enum"
    ''' <summary>
    ''' Selects the default layout, the sort permission and a few header rules; AfficherColonnes
    ''' stores it and GetDefaultModele switches on it. Values start at 1, so the field's initial
    ''' value 0 matches no member until AfficherColonnes runs.
    ''' </summary>
    Public Enum TypeModeleColonnes
        Dossier = 1
        ChronometrageMT = 2
        ChronometrageNT = 3
        Fusion = 4
        Championnat = 5
        BaseDonnee = 6
        HoraireDepart = 7
        Passage = 8
        IdentifierTR = 9
        PositionDepart = 10
        TourParTour = 11
        ResultatFusionChampionnat = 12
        HoraireTempsDecale = 13
        CopieConcurrent = 14
        HoraireDepartTourDistance = 15
        ChronometrageMT3 = 16
        Distance = 17
        ChronometrageDistance = 18
        Historique = 19
        Stands = 20
        MeilleursSecteurs = 21
        TeteCourse = 22
        TV = 23
        ClassementSecteurs = 24
        ClassementPilotes = 25
    End Enum
#End Region

#Region "Propriétés"

#Region "Public"
    ''' <summary>
    ''' One column of a saved layout; the whole list is serialized to the layout file. A Largeur of
    ''' 0 makes AjouterColonne auto-size the column to its cells. CouleurFont holds a colour name
    ''' resolved with Color.FromName. NomColonne is both the column's Name and the key for its
    ''' header label.
    ''' </summary>
    <Serializable()> Public Structure PoliceTexte
        Public NomFont As String
        Public TailleFont As Single
        Public StyleFont As FontStyle
        Public CouleurFont As String
        Public Largeur As Integer
        Public NomColonne As String
    End Structure

    ''' <summary>
    ''' Comma-separated sort specification such as 'Position,Nom DESC', read by TrierColonnes. A
    ''' non-empty value sorts at once. An empty string is only stored and leaves the current order
    ''' and glyphs as they are. It is hidden from designer serialization, so the form designer never
    ''' writes it into generated code.
    ''' </summary>
    <DefaultValue(""), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property TriActif() As String
        Get
            Return mTriActif
        End Get
        Set(ByVal Value As String)
            mTriActif = Value
            If Not Value = "" Then
                TrierColonnes()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Path handed to XmlSerialiser, which reads the layout in AfficherColonnes and writes it in
    ''' SauvegarderColonnes; AfficherColonnes overwrites it with its Fichier argument.
    ''' </summary>
    Public Property FichierModele() As String
        Get
            Return mFichierModele
        End Get
        Set(ByVal value As String)
            mFichierModele = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a new array built from the layout list, so callers cannot change the list through
    ''' it; returns Nothing only when the list itself is Nothing.
    ''' </summary>
    Public ReadOnly Property ColonnesVisibles() As PoliceTexte()
        Get
            If mColonnesVisibles IsNot Nothing Then
                Return mColonnesVisibles.ToArray
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Layout type given to the last AfficherColonnes call.
    ''' </summary>
    Public ReadOnly Property TypeModeleColonne() As TypeModeleColonnes
        Get
            Return mTypeModeleColonnes
        End Get
    End Property
#End Region

#Region "Private"
    Private mFichierModele As String
    Private mTypeModeleColonnes As TypeModeleColonnes
    ''' <summary>
    ''' Context fields: AfficherColonnes leaves at most one of these four set. That one decides
    ''' whether Info columns are added, where their headers come from and which ranking column
    ''' belongs to the layout.
    ''' </summary>
    Private mMaFusion As Fusion
    Private mMaCourse As Course
    Private mMaFusionChampionnat As FusionChampionnat
    Private mMaCopieConcurrent As CopieConcurrent
    ''' <summary>
    ''' True when the grid is laid out for printing: defaults have no Image column, nothing is
    ''' sortable, Info columns stay in the saved layout and mouse-up never saves.
    ''' </summary>
    Private mModeImpression As Boolean
    ''' <summary>
    ''' Holds the layout entries in display order once UpdateDisplayIndex has run; SupprimerColonne
    ''' depends on that order because it indexes the list by a column's DisplayIndex.
    ''' </summary>
    Private mColonnesVisibles As List(Of PoliceTexte)
    ''' <summary>
    ''' Computed once per AfficherColonnes call. AjouterColonne reads it to make columns
    ''' Programmatic or NotSortable, and the header click handler ignores clicks while it is False.
    ''' </summary>
    Private mAllowSort As Boolean

    ''' <summary>
    ''' Rows from the last AfficherConcurrents call, kept so AfficherTempsTournant and
    ''' AfficherConcurrentsColonnesInfo can refresh cells without being given a new row set.
    ''' </summary>
    Private mRowConcurrents() As DataSetElite.ConcurentsRow
    ''' <summary>
    ''' Starts empty so the Ctrl-click handler and TrierColonnes can work on it before any sort has
    ''' been chosen.
    ''' </summary>
    Private mTriActif As String = ""
#End Region

#End Region

#Region "Méthodes"

    ''' <summary>
    ''' Starts with an empty layout list so ColonnesVisibles and AjouterColonne(String) work before
    ''' the first AfficherColonnes call.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Draws through an off-screen buffer, which reduces flicker when the grid is refilled.
        Me.DoubleBuffered = True
        mColonnesVisibles = New List(Of PoliceTexte)
    End Sub

    ''' <summary>
    ''' Rebuilds every column for a layout type: it sets the sort permission and the context, loads
    ''' the saved layout or a default, then creates the columns. MonParametre may be Nothing, a
    ''' Fusion, a Course, a FusionChampionnat or a CopieConcurrent. Any other type reaches the final
    ''' CType and throws InvalidCastException there.
    ''' </summary>
    Public Sub AfficherColonnes(ByVal TypeModele As TypeModeleColonnes, ByVal Fichier As String, ByVal ModeImpression As Boolean, Optional ByVal MonParametre As Object = Nothing)
        Dim i As Integer
        Dim Index As Integer

        mTypeModeleColonnes = TypeModele

        ' Printed output is never sortable; on screen only the types listed below get sortable
        ' headers.
        If ModeImpression Then
            mAllowSort = False
        Else
            If mTypeModeleColonnes = TypeModeleColonnes.BaseDonnee OrElse _
                    mTypeModeleColonnes = TypeModeleColonnes.Dossier OrElse _
                    mTypeModeleColonnes = TypeModeleColonnes.HoraireDepart OrElse _
                    mTypeModeleColonnes = TypeModeleColonnes.HoraireTempsDecale OrElse _
                    mTypeModeleColonnes = TypeModeleColonnes.IdentifierTR OrElse _
                    mTypeModeleColonnes = TypeModeleColonnes.HoraireDepartTourDistance OrElse _
                    mTypeModeleColonnes = TypeModeleColonnes.Distance Then
                mAllowSort = True
            Else
                mAllowSort = False
            End If
        End If

        mFichierModele = Fichier
        ' Each branch clears the other context fields, so at most one stays set; a Nothing
        ' parameter clears all four.
        If MonParametre Is Nothing Then
            mMaFusion = Nothing
            mMaCourse = Nothing
            mMaFusionChampionnat = Nothing
            mMaCopieConcurrent = Nothing
        ElseIf MonParametre.GetType Is GetType(Fusion) Then
            mMaFusion = CType(MonParametre, Fusion)
            mMaCourse = Nothing
            mMaFusionChampionnat = Nothing
            mMaCopieConcurrent = Nothing
        ElseIf MonParametre.GetType Is GetType(Course) Then
            mMaFusion = Nothing
            mMaFusionChampionnat = Nothing

            mMaCourse = CType(MonParametre, Course)
            ' A race with no name list, or one flagged MAC3, is dropped as context, so no Info
            ' columns are built for it.
            If mMaCourse.NomsCourses Is Nothing OrElse mMaCourse.MAC3 Then
                mMaCourse = Nothing
            End If
            mMaCopieConcurrent = Nothing
        ElseIf MonParametre.GetType Is GetType(FusionChampionnat) Then
            mMaFusionChampionnat = CType(MonParametre, FusionChampionnat)
            mMaCourse = Nothing
            mMaFusion = Nothing

            mMaCopieConcurrent = Nothing
        Else
            mMaFusionChampionnat = Nothing
            mMaCourse = Nothing
            mMaFusion = Nothing

            mMaCopieConcurrent = CType(MonParametre, CopieConcurrent)
        End If

        mModeImpression = ModeImpression

        ' Replaces the list with whatever the file holds; a Nothing result falls back to the
        ' default built below.
        mColonnesVisibles = CType(XmlSerialiser.Lire(mFichierModele, GetType(List(Of PoliceTexte))), List(Of PoliceTexte))

        If mColonnesVisibles IsNot Nothing Then
            ' A passages layout is accepted only if it still contains a TpsCellule column;
            ' otherwise it is discarded and the default passages layout is used.
            If TypeModele = TypeModeleColonnes.Passage Then
                For i = 0 To mColonnesVisibles.Count - 1
                    If mColonnesVisibles(i).NomColonne = "TpsCellule" Then
                        Exit For
                    End If
                Next

                ' The search loop ends with i equal to Count only when no entry matched, because
                ' Exit For leaves i on the match. With five entries and no TpsCellule, i ends at 5
                ' and the list is discarded.
                If i = mColonnesVisibles.Count Then
                    mColonnesVisibles = Nothing
                End If
            Else
                ' Other layouts drop every column named in FormMain.ColonnesSupprimer. Walking
                ' from the end stops RemoveAt from shifting entries that are still to be checked.
                For i = mColonnesVisibles.Count - 1 To 0 Step -1
                    If Array.IndexOf(FormMain.ColonnesSupprimer, mColonnesVisibles(i).NomColonne) <> -1 Then
                        mColonnesVisibles.RemoveAt(i)
                    End If
                Next
            End If
        End If

        'S'il a été impossible de lire le fichier, ou parceque la liste est vide
        If mColonnesVisibles Is Nothing Then
            GetDefaultModele()
        End If


        ' Columns are rebuilt from scratch on every call, so the list is the only source of the
        ' new layout.
        Columns.Clear()

        If Not mModeImpression Then
            For i = 0 To mColonnesVisibles.Count - 1
                AjouterColonne(mColonnesVisibles(i))
            Next


            'La première colonne est toujours l'image
            If Columns.Contains("Image") Then
                Columns("Image").DisplayIndex = 0
            End If
            ' Passages keep Id right after the image column, so a passages layout must contain an
            ' Id column here.
            If TypeModeleColonne = TypeModeleColonnes.Passage Then
                Columns("Id").DisplayIndex = 1
            End If


            ' On screen, SauvegarderColonnes strips the Info columns before writing. Here they are
            ' generated from the current context and then folded into the list by
            ' UpdateDisplayIndex. A CopieConcurrent context gets no Info columns on screen.
            If mMaCourse IsNot Nothing OrElse mMaFusion IsNot Nothing OrElse mMaFusionChampionnat IsNot Nothing Then
                AjouterColonnesInfo()
                UpdateDisplayIndex()
            End If
        Else
            ' In print mode the saved layout carries its InfoN entries, and each one is kept only
            ' if the context has a race for that number.
            For i = 0 To mColonnesVisibles.Count - 1
                If Not mColonnesVisibles(i).NomColonne.StartsWith("Info") Then
                    AjouterColonne(mColonnesVisibles(i))
                Else
                    ' Takes the number after 'Info': 'Info12' gives 12, which maps to
                    ' NomsCourses(11). A name with no number after 'Info' fails to convert.
                    Index = CType(mColonnesVisibles(i).NomColonne.Substring(4), Integer)
                    ' With three race names, Info1 to Info3 are added and Info4 onward are
                    ' skipped. A race with an empty name list adds no Info column, because the
                    ' other contexts are Nothing.
                    If mMaCourse IsNot Nothing AndAlso Not mMaCourse.NomsCourses.Length = 0 Then
                        If Index <= mMaCourse.NomsCourses.Length Then
                            AjouterColonne(mColonnesVisibles(i))
                            Columns("Info" & (Index).ToString).HeaderText = mMaCourse.NomsCourses(Index - 1)
                        End If
                    ElseIf mMaFusion IsNot Nothing Then
                        If Index <= mMaFusion.NomsCourses.Length Then
                            AjouterColonne(mColonnesVisibles(i))
                            Columns("Info" & (Index).ToString).HeaderText = mMaFusion.NomsCourses(Index - 1)
                        End If
                    ElseIf mMaFusionChampionnat IsNot Nothing Then
                        If Index <= mMaFusionChampionnat.NomsCourses.Length Then
                            AjouterColonne(mColonnesVisibles(i))
                            Columns("Info" & Index.ToString).HeaderText = mMaFusionChampionnat.NomsCourses(Index - 1)
                        End If
                    ElseIf mMaCopieConcurrent IsNot Nothing Then
                        If Index <= mMaCopieConcurrent.NomsCourses.Length Then
                            AjouterColonne(mColonnesVisibles(i))
                            Columns("Info" & Index.ToString).HeaderText = mMaCopieConcurrent.NomsCourses(Index - 1)
                        End If
                    End If
                End If
            Next
            ' Re-reads the columns into the list so it matches what was actually added.
            UpdateDisplayIndex()
        End If

        ' Headers take the grid's default cell style. Each header cell still keeps the font,
        ' colour and alignment AjouterColonne gave it, because a cell's own style takes
        ' precedence.
        ColumnHeadersDefaultCellStyle = DefaultCellStyle
    End Sub

    ''' <summary>
    ''' Rebuilds the layout list from the live columns. It orders them by DisplayIndex rather than
    ''' by collection index and records the current width, font and colour. Example: columns added
    ''' as A, B, C with C dragged to the front have DisplayIndex 1, 2, 0, so the list becomes C, A,
    ''' B. Every column needs a DefaultCellStyle font, which AjouterColonne sets.
    ''' </summary>
    Public Sub UpdateDisplayIndex()
        Dim i As Integer
        ' Display indexes run from 0 to ColumnCount - 1 without gaps, so each slot is filled once.
        ' With no columns the bound is -1 and the array is empty, which clears the list.
        Dim ModeleColonnes(ColumnCount - 1) As PoliceTexte

        For i = 0 To ColumnCount - 1
            With Columns(i)
                ModeleColonnes(.DisplayIndex).NomColonne = .Name
                ModeleColonnes(.DisplayIndex).Largeur = .Width
                ModeleColonnes(.DisplayIndex).NomFont = .DefaultCellStyle.Font.Name
                ModeleColonnes(.DisplayIndex).CouleurFont = .DefaultCellStyle.ForeColor.Name
                ModeleColonnes(.DisplayIndex).TailleFont = .DefaultCellStyle.Font.Size
                ModeleColonnes(.DisplayIndex).StyleFont = .DefaultCellStyle.Font.Style
            End With
        Next

        ' Clear followed by AddRange keeps the same list object rather than replacing it.
        mColonnesVisibles.Clear()
        mColonnesVisibles.AddRange(ModeleColonnes)
    End Sub

    ''' <summary>
    ''' Persists the on-screen layout. Race columns are removed first so they never reach the file
    ''' in screen mode. Then the fixed positions are restored, the list is rebuilt and written, and
    ''' the race columns are added back and refilled from the last row set.
    ''' </summary>
    Public Sub SauvegarderColonnes()
        ' Info1 serves as the marker that race columns are present.
        If Not mModeImpression AndAlso Columns.Contains("Info1") Then
            SupprimerColonnesInfo()
        End If

        'La première colonne est toujours l'image
        If Columns.Contains("Image") Then
            Columns("Image").DisplayIndex = 0
        End If
        ' Same pinning as in AfficherColonnes, so a user drag cannot move Image or Id out of the
        ' first places in the saved file.
        If TypeModeleColonne = TypeModeleColonnes.Passage Then
            Columns("Id").DisplayIndex = 1
        End If

        UpdateDisplayIndex()
        ' Writes the list, in display order, to the same file AfficherColonnes read.
        XmlSerialiser.Ecrire(mFichierModele, mColonnesVisibles)

        ' The race columns are added back only after the file is written. AjouterColonne(String)
        ' also appends them to the layout list again.
        If Not mModeImpression Then
            If mMaCourse IsNot Nothing OrElse mMaFusion IsNot Nothing OrElse mMaFusionChampionnat IsNot Nothing Then
                AjouterColonnesInfo()
                ' The refill reads mRowConcurrents, so AfficherConcurrents must have filled the
                ' grid before. It covers Info1 and every column after it.
                AfficherConcurrentsColonnesInfo()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Creates one column from a layout entry and appends it at the end of Columns; it does not
    ''' touch the layout list. Text columns get their label from FormMain.MesIntitulesChamps, keyed
    ''' by the entry name. The Image entry becomes a fixed-width image column.
    ''' </summary>
    Public Sub AjouterColonne(ByVal ModeleColonne As PoliceTexte)
        Dim ColTemp As DataGridViewColumn

        If Not ModeleColonne.NomColonne = "Image" Then
            ColTemp = New DataGridViewTextBoxColumn
            ' The two ranking layouts use numbered column names that have no label of their own,
            ' so the label of the base name is used with the number appended.
            If Not mTypeModeleColonnes = TypeModeleColonnes.ClassementSecteurs AndAlso Not mTypeModeleColonnes = TypeModeleColonnes.ClassementPilotes Then
                ColTemp.HeaderText = FormMain.MesIntitulesChamps(ModeleColonne.NomColonne)
            Else
                ' 'Numero2' becomes the 'Numero' label followed by ' 2'; plain 'Numero' uses its
                ' own label.
                If Not ModeleColonne.NomColonne = "Numero" AndAlso ModeleColonne.NomColonne.StartsWith("Numero") Then
                    ColTemp.HeaderText = FormMain.MesIntitulesChamps("Numero") & " " & ModeleColonne.NomColonne.Substring(6)
                ElseIf mTypeModeleColonnes = TypeModeleColonnes.ClassementSecteurs AndAlso Not ModeleColonne.NomColonne = "Nom" AndAlso ModeleColonne.NomColonne.StartsWith("Nom") Then
                    ColTemp.HeaderText = FormMain.MesIntitulesChamps("Nom") & " " & ModeleColonne.NomColonne.Substring(3)
                Else
                    ColTemp.HeaderText = FormMain.MesIntitulesChamps(ModeleColonne.NomColonne)
                End If
            End If

            ' In a fusion, one column gets a prefix naming how it was computed: the column
            ' AjouterColonnesInfo adds for that TypeFusion. The TypeFusion value picks which
            ' column that is.
            If mMaFusion IsNot Nothing Then
                Dim AfficherMoyenne As Boolean = False

                If mMaFusion.TypeFusion = 2 Or mMaFusion.TypeFusion = 3 Then
                    If ModeleColonne.NomColonne = "Points" Then
                        AfficherMoyenne = True
                    End If
                ElseIf mMaFusion.TypeFusion = 1 Then
                    If ModeleColonne.NomColonne = "NbTour" OrElse ModeleColonne.NomColonne = "TpsCumule" Then
                        AfficherMoyenne = True
                    End If
                ElseIf mMaFusion.TypeFusion = 0 OrElse mMaFusion.TypeFusion = 6 OrElse mMaFusion.TypeFusion = 7 Then
                    If ModeleColonne.NomColonne = "MeilleurTour" Then
                        AfficherMoyenne = True
                    End If
                ElseIf mMaFusion.TypeFusion = 4 Then
                    If ModeleColonne.NomColonne = "MoyenneMeilleurTour" Then
                        AfficherMoyenne = True
                    End If
                ElseIf mMaFusion.TypeFusion = 5 Then
                    If ModeleColonne.NomColonne = "DistanceParcourue" Then
                        AfficherMoyenne = True
                    End If
                End If

                ' MethodeCalcul 4 or 7 adds the 'AbreviationMoyenne' label as a prefix, and 3 or 5
                ' adds the 'AbreviationRegularite' label; other values leave the header unchanged.
                ' For TypeFusion 1, both NbTour and TpsCumule get the prefix.
                If AfficherMoyenne Then
                    If mMaFusion.MethodeCalcul = 4 OrElse mMaFusion.MethodeCalcul = 7 Then
                        ColTemp.HeaderText = FormMain.MesIntitulesChamps("AbreviationMoyenne") & " " & ColTemp.HeaderText
                    ElseIf mMaFusion.MethodeCalcul = 3 OrElse mMaFusion.MethodeCalcul = 5 Then
                        ColTemp.HeaderText = FormMain.MesIntitulesChamps("AbreviationRegularite") & " " & ColTemp.HeaderText
                    End If
                End If
            End If

            ' The tooltip is copied after the prefix is added, so it shows the full header.
            ColTemp.ToolTipText = ColTemp.HeaderText

            ColTemp.MinimumWidth = 15

            ' In Programmatic mode a header click never sorts on its own; the click handler sets
            ' the glyphs and calls Sort.
            If mAllowSort Then
                ColTemp.SortMode = DataGridViewColumnSortMode.Programmatic
            Else
                ColTemp.SortMode = DataGridViewColumnSortMode.NotSortable
            End If

            ' A stored width of 0 means the column auto-sizes to the content of all cells instead
            ' of taking a fixed width.
            If Not ModeleColonne.Largeur = 0 Then
                ColTemp.Width = ModeleColonne.Largeur
            Else
                ColTemp.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            End If
        Else
            ' The image column ignores the stored width: it is always 22 pixels wide and cannot be
            ' resized. Its label goes into the tooltip and the header stays blank.
            ColTemp = New DataGridViewImageColumn

            ColTemp.HeaderText = ""
            ColTemp.ToolTipText = FormMain.MesIntitulesChamps(ModeleColonne.NomColonne)

            ColTemp.SortMode = DataGridViewColumnSortMode.NotSortable
            ' With NullValue set to Nothing, a cell without an image draws nothing instead of the
            ' default placeholder image.
            ColTemp.DefaultCellStyle.NullValue = Nothing
            ColTemp.Width = 22
            ColTemp.Resizable = DataGridViewTriState.False
        End If

        ' The entry name becomes the column Name, which every other method uses to find columns.
        ColTemp.Name = ModeleColonne.NomColonne

        ' Body and header cells both get the stored font and colour, each through a Font object
        ' created from the entry.
        ColTemp.DefaultCellStyle.Font = New Font(ModeleColonne.NomFont, ModeleColonne.TailleFont, ModeleColonne.StyleFont)
        ColTemp.DefaultCellStyle.ForeColor = Color.FromName(ModeleColonne.CouleurFont)

        ' The label table returns an alignment code for each field: 0 means left, 1 means centred,
        ' and any other value means right.
        Select Case CInt(FormMain.MesIntitulesChamps.GetAlignement(ModeleColonne.NomColonne))
            Case 0
                ColTemp.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ColTemp.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Case 1
                ColTemp.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ColTemp.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Case Else
                ColTemp.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ColTemp.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End Select

        ColTemp.HeaderCell.Style.Font = New Font(ModeleColonne.NomFont, ModeleColonne.TailleFont, ModeleColonne.StyleFont)
        ColTemp.HeaderCell.Style.ForeColor = Color.FromName(ModeleColonne.CouleurFont)

        Columns.Add(ColTemp)
    End Sub

    ''' <summary>
    ''' Adds a column with the default look: width 60 and the grid's default font and colour. Unlike
    ''' the other overload it also appends the entry to the layout list, which keeps the list in
    ''' step with the new last column.
    ''' </summary>
    Public Sub AjouterColonne(ByVal Nom As String)
        Dim ModeleColonne As PoliceTexte

        ModeleColonne.NomColonne = Nom
        ModeleColonne.Largeur = 60
        ModeleColonne.NomFont = DefaultCellStyle.Font.Name
        ModeleColonne.CouleurFont = DefaultCellStyle.ForeColor.Name
        ModeleColonne.TailleFont = DefaultCellStyle.Font.Size
        ModeleColonne.StyleFont = DefaultCellStyle.Font.Style
        AjouterColonne(ModeleColonne)

        mColonnesVisibles.Add(ModeleColonne)
    End Sub

    Public Sub SupprimerColonne(ByVal NomCol As String)
        If Columns.Contains(NomCol) Then
            ' Removes the matching layout entry by the column's DisplayIndex, so the list must be
            ' in display order, as UpdateDisplayIndex leaves it. The entry goes first because once
            ' the column is removed it no longer has a display index.
            mColonnesVisibles.RemoveAt(Columns(NomCol).DisplayIndex)
            Columns.Remove(NomCol)
        End If
    End Sub

    ''' <summary>
    ''' Builds the built-in layout for the current type; it is used when no saved layout could be
    ''' loaded. For fusion, championship and copy layouts in print mode, the Info entries and the
    ''' ranking column are appended after the base columns, because printed layouts keep them in the
    ''' list. TypeModeleColonnes.TV has no case here, so the list is left as it was.
    ''' </summary>
    Private Sub GetDefaultModele()
        Select Case mTypeModeleColonnes
            Case TypeModeleColonnes.BaseDonnee
                GetDefaultModeleDatabase()
            Case TypeModeleColonnes.Championnat
                GetDefaultModeleChampionnat()

                If mModeImpression Then
                    GetDefaultModeleChampionnatColonneInfo()
                End If
            Case TypeModeleColonnes.ChronometrageMT
                GetDefaultModeleChronoMT()
            Case TypeModeleColonnes.ChronometrageMT3
                GetDefaultModeleChronoMT3()
            Case TypeModeleColonnes.ChronometrageNT
                GetDefaultModeleChronoNT()
            Case TypeModeleColonnes.Dossier
                GetDefaultModeleDossier()
            Case TypeModeleColonnes.Fusion
                GetDefaultModeleFusion()

                If mModeImpression Then
                    GetDefaultModeleFusionColonneInfo()
                End If
            Case TypeModeleColonnes.CopieConcurrent
                GetDefaultModeleCopieConcurrent()
                If mModeImpression Then
                    GetDefaultModeleCopieConcurrentColonneInfo()
                End If
            Case TypeModeleColonnes.HoraireDepart
                GetDefaultModeleHoraireDepart()
            Case TypeModeleColonnes.IdentifierTR
                GetDefaultModeleIdentifierTR()
            Case TypeModeleColonnes.Passage
                GetDefaultModelePassages()
            Case TypeModeleColonnes.PositionDepart
                GetDefaultModelePositionDepart()
            Case TypeModeleColonnes.TourParTour
                GetDefaultModeleTourParTour()
            Case TypeModeleColonnes.Stands
                GetDefaultModeleStands()
            Case TypeModeleColonnes.MeilleursSecteurs
                GetDefaultModeleMeilleursSecteurs()
            Case TypeModeleColonnes.Historique
                GetDefaultModeleHistorique()
            Case TypeModeleColonnes.TeteCourse
                GetDefaultModeleTeteCourse()
            Case TypeModeleColonnes.ResultatFusionChampionnat
                GetDefaultModeleResultatFusionChampionnat()
            Case TypeModeleColonnes.HoraireTempsDecale
                GetDefaultModeleHoraireTempsDecale()
            Case TypeModeleColonnes.HoraireDepartTourDistance
                GetDefaultModeleHoraireDepartTourDistance()
            Case TypeModeleColonnes.Distance
                GetDefaultModeleDistance()
            Case TypeModeleColonnes.ChronometrageDistance
                GetDefaultModeleChronoDistance()
            Case TypeModeleColonnes.ClassementSecteurs
                GetDefaultModeleClassementSecteurs()
            Case TypeModeleColonnes.ClassementPilotes
                GetDefaultModeleClassementPilotes()
        End Select
    End Sub

    ''' <summary>
    ''' Default for the Dossier layout. Every default builder follows the same pattern: parallel
    ''' name and width arrays in display order, with each entry taking the grid's default font,
    ''' size, style and colour.
    ''' </summary>
    Private Sub GetDefaultModeleDossier()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        ' Screen and print use the same columns in this layout.
        If Not mModeImpression Then
            Colonnes = New String() {"Numero", "Nom", "TR1", "Categorie", "Licence", "Id"}
            Larg = New Integer() {60, 150, 150, 80, 100, 100, 150}
        Else
            Colonnes = New String() {"Numero", "Nom", "TR1", "Categorie", "Licence", "Id"}
            Larg = New Integer() {60, 150, 150, 80, 100, 100, 150}
        End If

        ' A new list replaces any previous one, so the builder never appends to a partly loaded
        ' layout.
        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ' ColonneVis is reused on every pass. List.Add stores a copy of the structure, so
            ' overwriting its fields does not alter entries already added.
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Default for ChronometrageMT. On screen the 22-pixel Image column comes first; in print it is
    ''' left out and the other columns keep their order.
    ''' </summary>
    Private Sub GetDefaultModeleChronoMT()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Image", "Position", "Numero", "Nom", "MeilleurTour", "AuTour", "MeilleurTour2e", "AuTour2e", "Categorie"}
            Larg = New Integer() {22, 60, 60, 200, 100, 60, 100, 60, 100}
        Else
            Colonnes = New String() {"Position", "Numero", "Nom", "MeilleurTour", "AuTour", "MeilleurTour2e", "AuTour2e", "Categorie"}
            Larg = New Integer() {60, 60, 200, 100, 60, 100, 60, 100}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Default for ChronometrageMT3: MoyenneMeilleurTour followed by MeilleurTour, MeilleurTour2e
    ''' and MeilleurTour3e, with Image only on screen.
    ''' </summary>
    Private Sub GetDefaultModeleChronoMT3()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Image", "Position", "Numero", "Nom", "MoyenneMeilleurTour", "MeilleurTour", "MeilleurTour2e", "MeilleurTour3e"}
            Larg = New Integer() {22, 60, 60, 200, 100, 100, 100, 100}
        Else
            Colonnes = New String() {"Position", "Numero", "Nom", "MoyenneMeilleurTour", "MeilleurTour", "MeilleurTour2e", "MeilleurTour3e"}
            Larg = New Integer() {60, 60, 200, 100, 100, 100, 100}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Default for ChronometrageNT: TpsCumule and NbTour come before MeilleurTour, with Image only
    ''' on screen.
    ''' </summary>
    Private Sub GetDefaultModeleChronoNT()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Image", "Position", "Numero", "Nom", "TpsCumule", "NbTour", "MeilleurTour", "Categorie"}
            Larg = New Integer() {22, 60, 60, 200, 100, 60, 100, 100}
        Else
            Colonnes = New String() {"Position", "Numero", "Nom", "TpsCumule", "NbTour", "MeilleurTour", "Categorie"}
            Larg = New Integer() {60, 60, 200, 100, 60, 100, 100}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Default base columns for a fusion. The race columns come from AjouterColonnesInfo on screen,
    ''' or from GetDefaultModeleFusionColonneInfo in print.
    ''' </summary>
    Private Sub GetDefaultModeleFusion()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Image", "Position", "Numero", "Nom", "Categorie"}
            Larg = New Integer() {22, 60, 60, 200, 100}
        Else
            Colonnes = New String() {"Position", "Numero", "Nom", "Categorie"}
            Larg = New Integer() {60, 60, 200, 100}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Appends print-mode entries for a fusion: Info1 to Info45 at 60 pixels, then the ranking
    ''' column for its TypeFusion. It appends rather than replaces, so GetDefaultModeleFusion must
    ''' run first. AfficherColonnes later keeps only the Info numbers that have a race, so a fusion
    ''' of 4 races prints Info1 to Info4.
    ''' </summary>
    Private Sub GetDefaultModeleFusionColonneInfo()
        Dim i As Integer
        Dim ColonnesInfo(44) As String
        Dim LargColonnesInfo(44) As Integer
        Dim ColonneVis As PoliceTexte

        ' The name is 'Info' followed by i + 1: i = 0 gives 'Info1' and i = 44 gives 'Info45'.
        For i = 0 To 44
            ColonnesInfo(i) = "Info" & (i + 1).ToString
            LargColonnesInfo(i) = 60
        Next

        For i = 0 To ColonnesInfo.Length - 1
            ColonneVis.NomColonne = ColonnesInfo(i)
            ColonneVis.Largeur = LargColonnesInfo(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next

        ' The ranking column matches the one AjouterColonnesInfo adds on screen: MeilleurTour for
        ' types 0, 6 and 7, NbTour and TpsCumule for 1, MoyenneMeilleurTour for 4,
        ' DistanceParcourue for 5, and Points for 2 and 3. Without a fusion context no ranking
        ' column is added.
        If mMaFusion IsNot Nothing AndAlso _
                        (mMaFusion.TypeFusion = 0 OrElse mMaFusion.TypeFusion = 6 OrElse mMaFusion.TypeFusion = 7) Then

            ColonneVis.NomColonne = "MeilleurTour"
            ColonneVis.Largeur = 80
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)

        ElseIf mMaFusion IsNot Nothing AndAlso mMaFusion.TypeFusion = 1 Then

            ColonneVis.NomColonne = "NbTour"
            ColonneVis.Largeur = 50
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)

            ColonneVis.NomColonne = "TpsCumule"
            ColonneVis.Largeur = 80
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)

        ElseIf mMaFusion IsNot Nothing AndAlso mMaFusion.TypeFusion = 4 Then

            ColonneVis.NomColonne = "MoyenneMeilleurTour"
            ColonneVis.Largeur = 80
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)

        ElseIf mMaFusion IsNot Nothing AndAlso mMaFusion.TypeFusion = 5 Then

            ColonneVis.NomColonne = "DistanceParcourue"
            ColonneVis.Largeur = 80
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)

        ElseIf mMaFusion IsNot Nothing AndAlso _
                                (mMaFusion.TypeFusion = 3 OrElse mMaFusion.TypeFusion = 2) Then

            ColonneVis.NomColonne = "Points"
            ColonneVis.Largeur = 60
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        End If
    End Sub

    ''' <summary>
    ''' Print-mode entries for a championship: Info1 to Info45, then Points when TypeFusion is 2 or
    ''' 3. It appends to the list built by GetDefaultModeleChampionnat.
    ''' </summary>
    Private Sub GetDefaultModeleChampionnatColonneInfo()
        Dim i As Integer
        Dim ColonnesInfo(44) As String
        Dim LargColonnesInfo(44) As Integer
        Dim ColonneVis As PoliceTexte

        For i = 0 To 44
            ColonnesInfo(i) = "Info" & (i + 1).ToString
            LargColonnesInfo(i) = 60
        Next

        For i = 0 To ColonnesInfo.Length - 1
            ColonneVis.NomColonne = ColonnesInfo(i)
            ColonneVis.Largeur = LargColonnesInfo(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next

        If mMaFusionChampionnat IsNot Nothing AndAlso _
                    (mMaFusionChampionnat.TypeFusion = 3 OrElse mMaFusionChampionnat.TypeFusion = 2) Then
            ColonneVis.NomColonne = "Points"
            ColonneVis.Largeur = 60
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        End If
    End Sub

    ''' <summary>
    ''' Default base columns for a competitor copy, identical to the fusion and championship bases.
    ''' </summary>
    Private Sub GetDefaultModeleCopieConcurrent()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Image", "Position", "Numero", "Nom", "Categorie"}
            Larg = New Integer() {22, 60, 60, 200, 100}
        Else
            Colonnes = New String() {"Position", "Numero", "Nom", "Categorie"}
            Larg = New Integer() {60, 60, 200, 100}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Print-mode entries for a competitor copy: Info1 to Info20 at 60 pixels, then a ranking
    ''' column chosen by TypeClassement. It appends to the base list.
    ''' </summary>
    Private Sub GetDefaultModeleCopieConcurrentColonneInfo()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        ' Both branches build the same twenty entries.
        If Not mModeImpression Then
            Colonnes = New String() {"Info1", "Info2", "Info3", "Info4", "Info5", "Info6", "Info7", "Info8", "Info9", "Info10", "Info11", "Info12", "Info13", "Info14", "Info15", "Info16", "Info17", "Info18", "Info19", "Info20"}
            Larg = New Integer() {60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60}
        Else
            Colonnes = New String() {"Info1", "Info2", "Info3", "Info4", "Info5", "Info6", "Info7", "Info8", "Info9", "Info10", "Info11", "Info12", "Info13", "Info14", "Info15", "Info16", "Info17", "Info18", "Info19", "Info20"}
            Larg = New Integer() {60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60, 60}
        End If

        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next

        ' MeilleurTour, Tour, MoyenneMeilleurTour and DistanceParcourue each map to their own
        ' columns. Any other classement, and a missing copy context, ends with Points.
        If mMaCopieConcurrent IsNot Nothing AndAlso _
                        mMaCopieConcurrent.TypeClassement = WsElite.TypeCopie.MeilleurTour Then

            ColonneVis.NomColonne = "MeilleurTour"
            ColonneVis.Largeur = 80
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)

        ElseIf mMaCopieConcurrent IsNot Nothing AndAlso mMaCopieConcurrent.TypeClassement = WsElite.TypeCopie.Tour Then

            ColonneVis.NomColonne = "NbTour"
            ColonneVis.Largeur = 50
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)

            ColonneVis.NomColonne = "TpsCumule"
            ColonneVis.Largeur = 80
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)

        ElseIf mMaCopieConcurrent IsNot Nothing AndAlso mMaCopieConcurrent.TypeClassement = WsElite.TypeCopie.MoyenneMeilleurTour Then

            ColonneVis.NomColonne = "MoyenneMeilleurTour"
            ColonneVis.Largeur = 80
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)

        ElseIf mMaCopieConcurrent IsNot Nothing AndAlso mMaCopieConcurrent.TypeClassement = WsElite.TypeCopie.DistanceParcourue Then

            ColonneVis.NomColonne = "DistanceParcourue"
            ColonneVis.Largeur = 80
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)

        Else
            ColonneVis.NomColonne = "Points"
            ColonneVis.Largeur = 60
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        End If
    End Sub

    ''' <summary>
    ''' Default base columns for a championship; Info columns are added on top of them, as for a
    ''' fusion.
    ''' </summary>
    Private Sub GetDefaultModeleChampionnat()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Image", "Position", "Numero", "Nom", "Categorie"}
            Larg = New Integer() {22, 60, 60, 200, 100}
        Else
            Colonnes = New String() {"Position", "Numero", "Nom", "Categorie"}
            Larg = New Integer() {60, 60, 200, 100}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Default for start times: HoraireDepart sits between the name and the category, group and
    ''' class columns.
    ''' </summary>
    Private Sub GetDefaultModeleHoraireDepart()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Position", "Numero", "Nom", "HoraireDepart", "Categorie", "Groupe", "Classe"}
            Larg = New Integer() {60, 60, 150, 120, 80, 80, 80}
        Else
            Colonnes = New String() {"Position", "Numero", "Nom", "HoraireDepart", "Categorie", "Groupe", "Classe"}
            Larg = New Integer() {60, 60, 150, 120, 80, 80, 80}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' The start-times default extended with NbTourFaire and DistanceTotalFaire.
    ''' </summary>
    Private Sub GetDefaultModeleHoraireDepartTourDistance()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Position", "Numero", "Nom", "HoraireDepart", "NbTourFaire", "DistanceTotalFaire", "Categorie", "Groupe", "Classe"}
            Larg = New Integer() {60, 60, 150, 120, 80, 80, 80, 80, 80}
        Else
            Colonnes = New String() {"Position", "Numero", "Nom", "HoraireDepart", "NbTourFaire", "DistanceTotalFaire", "Categorie", "Groupe", "Classe"}
            Larg = New Integer() {60, 60, 150, 120, 80, 80, 80, 80, 80}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Default for the Distance layout, with DistanceDepart, DistanceTour and DistanceFinale
    ''' between the name and the category columns.
    ''' </summary>
    Private Sub GetDefaultModeleDistance()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Position", "Numero", "Nom", "DistanceDepart", "DistanceTour", "DistanceFinale", "Categorie", "Groupe", "Classe"}
            Larg = New Integer() {60, 60, 150, 80, 80, 80, 80, 80, 80}
        Else
            Colonnes = New String() {"Position", "Numero", "Nom", "DistanceDepart", "DistanceTour", "DistanceFinale", "Categorie", "Groupe", "Classe"}
            Larg = New Integer() {60, 60, 150, 80, 80, 80, 80, 80, 80}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Default for distance timing: DistanceParcourue comes first among the result columns,
    ''' followed by TpsCumule and NbTour, with Image only on screen.
    ''' </summary>
    Private Sub GetDefaultModeleChronoDistance()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Image", "Position", "Numero", "Nom", "DistanceParcourue", "TpsCumule", "NbTour", "Categorie"}
            Larg = New Integer() {22, 60, 60, 150, 80, 80, 60, 80}
        Else
            Colonnes = New String() {"Position", "Numero", "Nom", "DistanceParcourue", "TpsCumule", "NbTour", "Categorie"}
            Larg = New Integer() {60, 60, 150, 80, 80, 60, 80}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Same as the start-times default, with HoraireTempsDecale in place of HoraireDepart.
    ''' </summary>
    Private Sub GetDefaultModeleHoraireTempsDecale()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Position", "Numero", "Nom", "HoraireTempsDecale", "Categorie", "Groupe", "Classe"}
            Larg = New Integer() {60, 60, 150, 120, 80, 80, 80}
        Else
            Colonnes = New String() {"Position", "Numero", "Nom", "HoraireTempsDecale", "Categorie", "Groupe", "Classe"}
            Larg = New Integer() {60, 60, 150, 120, 80, 80, 80}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Default for IdentifierTR: identity columns only, with no position column.
    ''' </summary>
    Private Sub GetDefaultModeleIdentifierTR()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Numero", "Nom", "Categorie", "Groupe", "Classe"}
            Larg = New Integer() {60, 150, 80, 80, 80}
        Else
            Colonnes = New String() {"Numero", "Nom", "Categorie", "Groupe", "Classe"}
            Larg = New Integer() {60, 150, 80, 80, 80}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Default for start positions, with the same columns on screen and in print.
    ''' </summary>
    Private Sub GetDefaultModelePositionDepart()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Position", "Numero", "Nom", "Categorie", "Groupe", "Classe"}
            Larg = New Integer() {60, 60, 150, 80, 80, 80}
        Else
            Colonnes = New String() {"Position", "Numero", "Nom", "Categorie", "Groupe", "Classe"}
            Larg = New Integer() {60, 60, 150, 80, 80, 80}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Default for fusion-championship results, ending with PenalitePoints and Points.
    ''' </summary>
    Private Sub GetDefaultModeleResultatFusionChampionnat()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Position", "Numero", "Nom", "Categorie", "PenalitePoints", "Points"}
            Larg = New Integer() {60, 60, 150, 80, 60, 60}
        Else
            Colonnes = New String() {"Position", "Numero", "Nom", "Categorie", "PenalitePoints", "Points"}
            Larg = New Integer() {60, 60, 150, 80, 60, 60}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Default for the database layout, identical to the Dossier default.
    ''' </summary>
    Private Sub GetDefaultModeleDatabase()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Numero", "Nom", "TR1", "Categorie", "Licence", "Id"}
            Larg = New Integer() {60, 150, 150, 80, 100, 100, 150}
        Else
            Colonnes = New String() {"Numero", "Nom", "TR1", "Categorie", "Licence", "Id"}
            Larg = New Integer() {60, 150, 150, 80, 100, 100, 150}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Default passages layout. It contains TpsCellule, so it passes the check AfficherColonnes
    ''' applies to saved passages layouts. On screen Id follows Image, as AfficherColonnes then
    ''' enforces.
    ''' </summary>
    Private Sub GetDefaultModelePassages()
        Dim i As Integer
        Dim Colonnes() As String
        Dim Larg() As Integer
        Dim ColonneVis As PoliceTexte

        If Not mModeImpression Then
            Colonnes = New String() {"Image", "Id", "Numero", "IndexChronometre", "Canal", "Nom", "TpsCumule", "TpsCellule", "TpsTour", "NbTour", "VitesseMoyTour", "TR1", "Niveau", "Reception", "Accus", "Bruit", "Heure"}
            Larg = New Integer() {22, 50, 60, 60, 60, 150, 100, 100, 100, 60, 80, 80, 60, 60, 60, 60, 100}
        Else
            Colonnes = New String() {"Id", "Numero", "IndexChronometre", "Canal", "Nom", "TpsCumule", "TpsCellule", "TpsTour", "NbTour", "VitesseMoyTour", "TR1", "Niveau", "Reception", "Accus", "Bruit", "Heure"}
            Larg = New Integer() {50, 60, 60, 60, 150, 100, 100, 100, 60, 80, 80, 60, 60, 60, 60, 100}
        End If

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Lap-by-lap default with only NbTour and TpsTour, the same on screen and in print.
    ''' </summary>
    Private Sub GetDefaultModeleTourParTour()
        Dim i As Integer
        Dim Colonnes() As String = New String() {"NbTour", "TpsTour"}
        Dim Larg() As Integer = New Integer() {50, 100}
        Dim ColonneVis As PoliceTexte

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Pit-stand default: NbTour, EntreeStand, SortieStand, TpsStand and TpsPiste.
    ''' </summary>
    Private Sub GetDefaultModeleStands()
        Dim i As Integer
        Dim Colonnes() As String = New String() {"NbTour", "EntreeStand", "SortieStand", "TpsStand", "TpsPiste"}
        Dim Larg() As Integer = New Integer() {50, 100, 100, 100, 100}
        Dim ColonneVis As PoliceTexte

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next
    End Sub

    ''' <summary>
    ''' Best-sectors default: the three MeilleurInter columns, MeilleurTour, TempsIdeal and
    ''' EcartMeilleurTour.
    ''' </summary>
    Private Sub GetDefaultModeleMeilleursSecteurs()
        Dim i As Integer
        Dim Colonnes() As String = New String() {"NbTour", "MeilleurInter1", "MeilleurInter2", "MeilleurInter3", "MeilleurTour", "TempsIdeal", "EcartMeilleurTour"}
        Dim Larg() As Integer = New Integer() {50, 100, 100, 100, 100, 100, 70}
        Dim ColonneVis As PoliceTexte

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next

    End Sub

    ''' <summary>
    ''' Sector ranking default, grouped by sector as number, time and lap. AjouterColonne turns the
    ''' numbered Numero names into 'Numero N' headers.
    ''' </summary>
    Private Sub GetDefaultModeleClassementSecteurs()
        Dim i As Integer
        Dim Colonnes() As String = New String() {"Position", "Numero1", "MeilleurInter1", "AuTourMeilleurInter1", "Numero2", _
                                                 "MeilleurInter2", "AuTourMeilleurInter2", "Numero3", "MeilleurInter3", "AuTourMeilleurInter3", _
                                                 "Numero", "TempsIdeal", "MeilleurTour", "EcartMeilleurTour"}
        Dim Larg() As Integer = New Integer() {50, 50, 80, 50, 50, 80, 50, 50, 80, 50, 50, 100, 100, 70}
        Dim ColonneVis As PoliceTexte

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next

    End Sub

    ''' <summary>
    ''' Drivers ranking default: two groups, each made of number, name, best lap and the lap of that
    ''' best lap.
    ''' </summary>
    Private Sub GetDefaultModeleClassementPilotes()
        Dim i As Integer
        Dim Colonnes() As String = New String() {"Position", "Numero1", "Nom1", "MeilleurTour1", "AuTourMeilleurTour1", _
                                                    "Numero2", "Nom2", "MeilleurTour2", "AuTourMeilleurTour2"}
        Dim Larg() As Integer = New Integer() {50, 50, 80, 80, 50, 50, 80, 80, 50}
        Dim ColonneVis As PoliceTexte

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next

    End Sub

    ''' <summary>
    ''' History default, led by TpsCumule.
    ''' </summary>
    Private Sub GetDefaultModeleHistorique()
        Dim i As Integer
        Dim Colonnes() As String = New String() {"TpsCumule", "Numero", "Nom", "NbTour", "TpsTour"}
        Dim Larg() As Integer = New Integer() {100, 50, 200, 50, 100}
        Dim ColonneVis As PoliceTexte

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next

    End Sub

    ''' <summary>
    ''' TeteCourse default: number, name and lap count.
    ''' </summary>
    Private Sub GetDefaultModeleTeteCourse()
        Dim i As Integer
        Dim Colonnes() As String = New String() {"Numero", "Nom", "NbTour"}
        Dim Larg() As Integer = New Integer() {50, 200, 200}
        Dim ColonneVis As PoliceTexte

        mColonnesVisibles = New List(Of PoliceTexte)
        For i = 0 To Colonnes.Length - 1
            ColonneVis.NomColonne = Colonnes(i)
            ColonneVis.Largeur = Larg(i)
            ColonneVis.NomFont = DefaultCellStyle.Font.Name
            ColonneVis.CouleurFont = DefaultCellStyle.ForeColor.Name
            ColonneVis.TailleFont = DefaultCellStyle.Font.Size
            ColonneVis.StyleFont = DefaultCellStyle.Font.Style
            mColonnesVisibles.Add(ColonneVis)
        Next

    End Sub

    ''' <summary>
    ''' Appends the race columns at the end of the grid: one InfoN column per race with the race
    ''' name as header, then, for a fusion or championship, the ranking column. Every column goes
    ''' through AjouterColonne(String), so each one is also appended to the layout list. Callers
    ''' invoke it only when a course, fusion or championship context is set.
    ''' </summary>
    Private Sub AjouterColonnesInfo()
        Dim i As Integer

        If mMaCourse IsNot Nothing Then
            For i = 0 To mMaCourse.NomsCourses.Length - 1
                AjouterColonne("Info" & (i + 1).ToString)
                Columns("Info" & (i + 1).ToString).HeaderText = mMaCourse.NomsCourses(i)
            Next

        ElseIf mMaFusion IsNot Nothing Then
            For i = 0 To mMaFusion.NomsCourses.Length - 1
                AjouterColonne("Info" & (i + 1).ToString)
                Columns("Info" & (i + 1).ToString).HeaderText = mMaFusion.NomsCourses(i)
            Next

            If mMaFusion.TypeFusion = 2 Or mMaFusion.TypeFusion = 3 Then
                AjouterColonne("Points")
            ElseIf mMaFusion.TypeFusion = 1 Then
                AjouterColonne("NbTour")
                AjouterColonne("TpsCumule")
            ElseIf mMaFusion.TypeFusion = 0 OrElse mMaFusion.TypeFusion = 6 OrElse mMaFusion.TypeFusion = 7 Then
                ' An existing MeilleurTour, MoyenneMeilleurTour or DistanceParcourue column is
                ' removed first, so the ranking column sits after the Info columns and its name is
                ' not used twice. The removal leaves the layout list untouched.
                If Columns.Contains("MeilleurTour") Then
                    Columns.Remove("MeilleurTour")
                End If
                AjouterColonne("MeilleurTour")
            ElseIf mMaFusion.TypeFusion = 4 Then
                If Columns.Contains("MoyenneMeilleurTour") Then
                    Columns.Remove("MoyenneMeilleurTour")
                End If
                AjouterColonne("MoyenneMeilleurTour")
            ElseIf mMaFusion.TypeFusion = 5 Then
                If Columns.Contains("DistanceParcourue") Then
                    Columns.Remove("DistanceParcourue")
                End If
                AjouterColonne("DistanceParcourue")
            End If


        Else
            ' The column count follows FichiersCourses while the headers are read from
            ' NomsCourses, so NomsCourses must have at least as many entries.
            For i = 0 To mMaFusionChampionnat.FichiersCourses.Length - 1
                AjouterColonne("Info" & (i + 1).ToString)
                Columns("Info" & (i + 1).ToString).HeaderText = mMaFusionChampionnat.NomsCourses(i)
            Next

            If mMaFusionChampionnat.TypeFusion = 2 Or mMaFusionChampionnat.TypeFusion = 3 Then
                AjouterColonne("Points")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches auto-size on (AllCells) or off (NotSet) for exactly the columns AjouterColonnesInfo
    ''' creates: every InfoN column plus the fusion's ranking column, or Points for a championship.
    ''' AfficherConcurrents and AfficherConcurrentsColonnesInfo switch it off before writing cells
    ''' and back on afterwards, so sizing runs on the finished values.
    ''' </summary>
    Private Sub SetAutoSizeColonneInfo(ByVal ActiverAutoSize As Boolean)
        Dim Col As DataGridViewColumn
        Dim i As Integer
        Dim AutoColumnMod As DataGridViewAutoSizeColumnMode

        If ActiverAutoSize Then
            AutoColumnMod = DataGridViewAutoSizeColumnMode.AllCells
        Else
            AutoColumnMod = DataGridViewAutoSizeColumnMode.NotSet
        End If

        For i = 0 To ColumnCount - 1
            Col = Columns(i)
            If Col.Name.StartsWith("Info") Then
                Columns(i).AutoSizeMode = AutoColumnMod
            Else
                If mMaFusion IsNot Nothing Then
                    ' Continue For skips the remaining type tests once a column has matched; the
                    ' tests after it are mutually exclusive and need no skip.
                    If (mMaFusion.TypeFusion = 2 Or mMaFusion.TypeFusion = 3) AndAlso (Col.Name = "Points") Then
                        Columns(i).AutoSizeMode = AutoColumnMod
                        Continue For
                    End If

                    If mMaFusion.TypeFusion = 1 Then
                        If (Col.Name = "NbTour" OrElse Col.Name = "TpsCumule") Then
                            Columns(i).AutoSizeMode = AutoColumnMod
                            Continue For
                        End If
                    End If

                    If mMaFusion.TypeFusion = 0 OrElse mMaFusion.TypeFusion = 6 OrElse mMaFusion.TypeFusion = 7 Then
                        If Col.Name = "MeilleurTour" Then
                            Columns(i).AutoSizeMode = AutoColumnMod
                        End If
                    ElseIf mMaFusion.TypeFusion = 4 Then
                        If Col.Name = "MoyenneMeilleurTour" Then
                            Columns(i).AutoSizeMode = AutoColumnMod
                        End If
                    ElseIf mMaFusion.TypeFusion = 5 Then
                        If Col.Name = "DistanceParcourue" Then
                            Columns(i).AutoSizeMode = AutoColumnMod
                        End If
                    End If
                ElseIf mMaFusionChampionnat IsNot Nothing AndAlso Col.Name = "Points" Then
                    ' For a championship, Points counts as a race column whatever its TypeFusion
                    ' is.
                    Columns(i).AutoSizeMode = AutoColumnMod
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes the columns AjouterColonnesInfo added, using the same name rules as
    ''' SetAutoSizeColonneInfo. Only Columns change; SauvegarderColonnes rebuilds the layout list
    ''' afterwards with UpdateDisplayIndex.
    ''' </summary>
    Private Sub SupprimerColonnesInfo()
        Dim Col As DataGridViewColumn
        Dim i As Integer

        ' Walking from the last index down stops RemoveAt from shifting columns that have not been
        ' examined yet.
        For i = ColumnCount - 1 To 0 Step -1
            Col = Columns(i)
            If Col.Name.StartsWith("Info") Then
                Columns.RemoveAt(i)
            Else
                If mMaFusion IsNot Nothing Then
                    If (mMaFusion.TypeFusion = 2 Or mMaFusion.TypeFusion = 3) AndAlso (Col.Name = "Points") Then
                        Columns.RemoveAt(i)
                        Continue For
                    End If

                    If mMaFusion.TypeFusion = 1 Then
                        If (Col.Name = "NbTour" OrElse Col.Name = "TpsCumule") Then
                            Columns.RemoveAt(i)
                            Continue For
                        End If
                    End If

                    If mMaFusion.TypeFusion = 0 OrElse mMaFusion.TypeFusion = 6 OrElse mMaFusion.TypeFusion = 7 Then
                        If Col.Name = "MeilleurTour" Then
                            Columns.RemoveAt(i)
                        End If
                    ElseIf mMaFusion.TypeFusion = 4 Then
                        If Col.Name = "MoyenneMeilleurTour" Then
                            Columns.RemoveAt(i)
                        End If
                    ElseIf mMaFusion.TypeFusion = 5 Then
                        If Col.Name = "DistanceParcourue" Then
                            Columns.RemoveAt(i)
                        End If
                    End If
                ElseIf mMaFusionChampionnat IsNot Nothing AndAlso Col.Name = "Points" Then
                    Columns.RemoveAt(i)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds the sort string from header clicks, and TrierColonnes then sorts. A plain click sorts
    ''' by that column alone; a Ctrl-click adds the column to a multi-column sort or toggles it
    ''' within one.
    ''' </summary>
    Private Sub DataGridViewConcurrent_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Me.ColumnHeaderMouseClick
        Dim Col As DataGridViewColumn

        If mAllowSort AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
            Col = Columns(e.ColumnIndex)

            ' ModifierKeys must equal Control exactly, so Ctrl together with Shift counts as a
            ' plain click.
            If Not Control.ModifierKeys = Keys.Control Then
                ' A column that is not ascending (no sort or descending) becomes ascending, and an
                ' ascending one becomes 'Name DESC'. Clicking Nom twice gives 'Nom', then 'Nom
                ' DESC'.
                If Not Col.HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                    mTriActif = Col.Name
                Else
                    mTriActif = Col.Name & " " & "DESC"
                End If
            Else
                ' With Ctrl, a new column is appended as ascending: 'Position' plus a Ctrl-click
                ' on Nom gives 'Position,Nom'. Starting from an empty string the result is ',Nom',
                ' and TrierColonnes drops the empty first name.
                If Not mTriActif.Contains(Col.Name) Then
                    mTriActif &= "," & Col.Name
                Else
                    ' A column already in the string toggles in place and keeps its rank among the
                    ' sort keys: 'Position,Nom DESC' becomes 'Position,Nom'.
                    If Not Col.HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                        mTriActif = mTriActif.Replace(Col.Name & " " & "DESC", Col.Name)
                    Else
                        mTriActif = mTriActif.Replace(Col.Name, Col.Name & " " & "DESC")
                    End If
                End If
            End If

            Col = Nothing

            TrierColonnes()
        End If
    End Sub

    ''' <summary>
    ''' Applies mTriActif. It parses the string into names and directions, resets every glyph, marks
    ''' the sorted columns and sorts the rows with RowComparer. Names that match no column are
    ''' dropped, so a sort string from another layout sorts by whichever of its columns remain.
    ''' </summary>
    Private Sub TrierColonnes()
        Dim i As Integer
        Dim TabTri() As String = mTriActif.Split(","c)
        Dim ListeColonne As New List(Of String)
        Dim ListeOrdre As New List(Of Integer)
        Dim Col As DataGridViewColumn

        ' An entry containing 'DESC' is taken as descending and loses its last five characters,
        ' the ' DESC' suffix: 'Nom DESC' gives 'Nom' with order -1. Every other entry gets order
        ' 1.
        For i = 0 To TabTri.Length - 1
            If TabTri(i).IndexOf("DESC") = -1 Then
                ListeColonne.Add(TabTri(i))
                ListeOrdre.Add(1)
            Else
                ListeColonne.Add(TabTri(i).Substring(0, TabTri(i).Length - 5))
                ListeOrdre.Add(-1)
            End If
        Next

        ' Glyphs are cleared on all columns first, so columns no longer in the sort lose their
        ' arrow.
        For i = 0 To ColumnCount - 1
            If Not Columns(i).HeaderCell.SortGlyphDirection = SortOrder.None Then
                Columns(i).HeaderCell.SortGlyphDirection = SortOrder.None
            End If
        Next

        ' Runs backward so that RemoveAt on an unknown name leaves the indexes still to be visited
        ' valid. Example: 'Position,Nom DESC,Foo' gives Position, Nom and Foo with orders 1, -1
        ' and 1. Foo is removed, and RowComparer receives Position and Nom with orders 1 and -1.
        For i = ListeColonne.Count - 1 To 0 Step -1
            If Columns.Contains(ListeColonne(i)) Then
                Col = Columns(ListeColonne(i))

                If ListeOrdre(i) = 1 Then
                    Col.HeaderCell.SortGlyphDirection = SortOrder.Ascending
                Else
                    Col.HeaderCell.SortGlyphDirection = SortOrder.Descending
                End If
                ' Widens a column narrower than its header cell's preferred width plus one pixel;
                ' that width is measured after the glyph has been set.
                If Col.Width < (Col.HeaderCell.PreferredSize.Width + 1) Then
                    Col.Width = (Col.HeaderCell.PreferredSize.Width + 1)
                End If

                Col = Nothing
            Else
                ListeColonne.RemoveAt(i)
                ListeOrdre.RemoveAt(i)
            End If
        Next

        ' When the list is empty, for example because no named column exists, the row order is
        ' left as it is.
        If ListeColonne.Count > 0 Then
            Me.Sort(New RowComparer(ListeColonne.ToArray, ListeOrdre.ToArray))
        End If
    End Sub

    ''' <summary>
    ''' Refreshes header labels and alignments on the existing columns without rebuilding them, and
    ''' replaces the context fields from MonParametre. Any parameter that is neither a Fusion nor a
    ''' Course is cast to FusionChampionnat, and mMaCopieConcurrent is left unchanged.
    ''' </summary>
    Public Sub UpdateTexteColonne(Optional ByVal MonParametre As Object = Nothing)
        Dim i As Integer
        Dim Align As Integer
        Dim NumCourse As Integer

        If MonParametre Is Nothing Then
            mMaFusion = Nothing
            mMaCourse = Nothing
            mMaFusionChampionnat = Nothing
        ElseIf MonParametre.GetType Is GetType(Fusion) Then
            mMaFusion = CType(MonParametre, Fusion)
            mMaCourse = Nothing
            mMaFusionChampionnat = Nothing
        ElseIf MonParametre.GetType Is GetType(Course) Then
            mMaFusion = Nothing
            mMaCourse = CType(MonParametre, Course)
            ' A race with no name list is dropped as context; the MAC3 flag is not tested in this
            ' method.
            If mMaCourse.NomsCourses Is Nothing Then
                mMaCourse = Nothing
            End If
            mMaFusionChampionnat = Nothing
        Else
            mMaFusionChampionnat = CType(MonParametre, FusionChampionnat)
            mMaCourse = Nothing
            mMaFusion = Nothing
        End If

        ' Alignment codes follow the same rule as in AjouterColonne: 0 left, 1 centred, any other
        ' value right.
        For i = 0 To Columns.Count - 1
            Align = CInt(FormMain.MesIntitulesChamps.GetAlignement(Columns(i).Name))

            Select Case Align
                Case 0
                    Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case 1
                    Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case Else
                    Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End Select

            ' The image header stays blank. Ordinary columns get a fresh label, which replaces any
            ' fusion prefix AjouterColonne had added.
            If Not Columns(i).Name = "Image" Then
                If Not Columns(i).Name.StartsWith("Info") Then
                    Columns(i).HeaderText = FormMain.MesIntitulesChamps(Columns(i).Name)
                Else
                    ' 'Info3' gives race index 2. An Info column needs one of the three contexts
                    ' to be set, because the last branch reads mMaFusionChampionnat without
                    ' testing it.
                    NumCourse = CType(Columns(i).Name.Substring(4), Integer) - 1

                    If mMaCourse IsNot Nothing Then
                        Columns(i).HeaderText = mMaCourse.NomsCourses(NumCourse)
                    ElseIf mMaFusion IsNot Nothing Then
                        Columns(i).HeaderText = mMaFusion.NomsCourses(NumCourse)
                    Else
                        Columns(i).HeaderText = mMaFusionChampionnat.NomsCourses(NumCourse)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' A right click on a data row (RowIndex -1 is the header) moves the selection to that row when
    ''' at most one row is selected, so a multi-row selection survives a right click. Errors are
    ''' ignored.
    ''' </summary>
    Private Sub DataGridViewConcurrent_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Me.CellMouseDown
        Try
            If e.RowIndex <> -1 AndAlso e.Button = Windows.Forms.MouseButtons.Right AndAlso Me.SelectedRows.Count <= 1 Then
                Me.ClearSelection()
                Me.Rows(e.RowIndex).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Collects the competitor Ids stored in the Tag of each selected row, in row order, and
    ''' returns an empty array when nothing is selected. Each Tag must hold a Guid, as
    ''' AfficherConcurrents sets it.
    ''' </summary>
    Public Function GetIdConcurrentsSelected() As Guid()
        Dim i As Integer
        Dim ListeId As New List(Of Guid)

        For i = 0 To Me.RowCount - 1
            If Me.Rows(i).Selected Then
                ListeId.Add(CType(Me.Rows(i).Tag, Guid))
            End If
        Next

        Return ListeId.ToArray
    End Function

    ''' <summary>
    ''' Returns the Id of the first selected row by row index. With no selection the function ends
    ''' without a Return and yields Guid.Empty, the default value.
    ''' </summary>
    Public Function GetFirstIdConcurrentSelected() As Guid
        Dim i As Integer

        For i = 0 To Me.RowCount - 1
            If Me.Rows(i).Selected Then
                Return CType(Me.Rows(i).Tag, Guid)
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the index of the first selected row, or -1 when no row is selected.
    ''' </summary>
    Public Function GetFirstIndexSelected() As Integer
        Dim i As Integer

        For i = 0 To Me.RowCount - 1
            If Me.Rows(i).Selected Then
                Return i
            End If
        Next

        Return -1
    End Function

    ''' <summary>
    ''' Fills the grid with one row per competitor row. MonParametre only supplies the time
    ''' precision and the best-time colouring, through local variables. Fusion and championship
    ''' tooltips and backgrounds come from the context fields set by AfficherColonnes. Any exception
    ''' ends the fill silently and can leave rows partly filled.
    ''' </summary>
    Public Sub AfficherConcurrents(ByVal RowConcurrents() As DataSetElite.ConcurentsRow, Optional ByVal MonParametre As Object = Nothing)
        Dim i As Integer
        Dim j As Integer
        Dim MaCourse As Course = Nothing
        Dim MaFusion As Fusion = Nothing
        Dim PrecisionTemps As Integer
        Dim IndexIntercalaire As Integer
        Dim MeilleurInter As Integer

        Try
            ' A FusionChampionnat or CopieConcurrent parameter sets neither local, so times use
            ' precision 0.
            If MonParametre IsNot Nothing Then
                If MonParametre.GetType Is GetType(Course) Then
                    MaCourse = CType(MonParametre, Course)
                ElseIf MonParametre.GetType Is GetType(Fusion) Then
                    MaFusion = CType(MonParametre, Fusion)
                End If
            End If

            ' Kept for AfficherTempsTournant and AfficherConcurrentsColonnesInfo, which refill
            ' cells from this same array.
            mRowConcurrents = RowConcurrents

            ' Auto-size on the race columns is switched off while the cells are written and
            ' switched back on at the end.
            If Not mModeImpression AndAlso Columns.Contains("Info1") Then
                SetAutoSizeColonneInfo(False)
            End If

            ' Setting RowCount adds or removes rows so the grid has exactly one row per
            ' competitor. Existing rows are reused, which is why each cell's style is reset below.
            Me.RowCount = RowConcurrents.Length

            For i = 0 To RowConcurrents.Length - 1
                ' The Id in the Tag is what the selection functions return.
                Me.Rows(i).Tag = RowConcurrents(i).Id

                For j = 0 To Me.Columns.Count - 1
                    ' The precision comes from the race when one is given, otherwise from the
                    ' fusion, otherwise it is 0.
                    If MaCourse IsNot Nothing Then
                        PrecisionTemps = MaCourse.PrecisionTemps
                    ElseIf MaFusion IsNot Nothing Then
                        PrecisionTemps = MaFusion.PrecisionTemps
                    Else
                        PrecisionTemps = 0
                    End If

                    ' Every cell's text comes from Concurrents.GetChampsConcurrents, keyed by the
                    ' column name; the Select below only sets tooltips and colours.
                    Me.Rows(i).Cells(j).Value = Concurrents.GetChampsConcurrents(FormMain.MesIntitulesChamps, RowConcurrents(i), Columns(j).Name, PrecisionTemps, True, True, True)

                    Select Case Columns(j).Name
                        Case "Image"
                            ' The tooltip label key is 'Statut' followed by the enum member name;
                            ' SansStatut leaves the tooltip empty.
                            If RowConcurrents(i).Statut <> WsElite.Statut.SansStatut Then
                                Me.Rows(i).Cells(j).ToolTipText = FormMain.MesIntitulesChamps("Statut" & RowConcurrents(i).Statut.ToString)
                            Else
                                Me.Rows(i).Cells(j).ToolTipText = ""
                            End If

                            If RowConcurrents(i).AjoutAutomatique Then
                                Me.Rows(i).Cells(j).Style.BackColor = Color.DarkOrange
                            Else
                                ' Setting Style to Nothing drops colours left over from an earlier
                                ' fill of the same row.
                                Me.Rows(i).Cells(j).Style = Nothing
                            End If

                        Case "TpsTour"
                            ' Lap-time colouring needs a race, at least one lap and a non-negative
                            ' time. Outside MAC3, purple marks a lap equal to the race best and
                            ' green one equal to the competitor's own best. Under MAC3, purple is
                            ' used when Ecart1er starts with '-'.
                            If MaCourse IsNot Nothing AndAlso RowConcurrents(i).NbTour > 0 AndAlso RowConcurrents(i).TpsTour >= 0 Then
                                If Not MaCourse.MAC3 Then
                                    If MaCourse.MeilleurTour = RowConcurrents(i).TpsTour Then
                                        Me.Rows(i).Cells(j).Style.ForeColor = Color.Purple
                                    ElseIf RowConcurrents(i).MeilleurTour = RowConcurrents(i).TpsTour Then
                                        Me.Rows(i).Cells(j).Style.ForeColor = Color.Green
                                    Else
                                        Me.Rows(i).Cells(j).Style = Nothing
                                    End If
                                Else
                                    If Not RowConcurrents(i).Ecart1er = "" AndAlso RowConcurrents(i).Ecart1er(0) = "-"c Then
                                        Me.Rows(i).Cells(j).Style.ForeColor = Color.Purple
                                    Else
                                        Me.Rows(i).Cells(j).Style = Nothing
                                    End If
                                End If
                            ElseIf RowConcurrents(i).TpsTour = -1 Then
                                ' The lap times -1, -2 and -3 get red, green and blue text
                                ' respectively; any other case resets the style.
                                Me.Rows(i).Cells(j).Style.ForeColor = Color.Red
                            ElseIf RowConcurrents(i).TpsTour = -2 Then
                                Me.Rows(i).Cells(j).Style.ForeColor = Color.Green
                            ElseIf RowConcurrents(i).TpsTour = -3 Then
                                Me.Rows(i).Cells(j).Style.ForeColor = Color.Blue
                            Else
                                Me.Rows(i).Cells(j).Style = Nothing
                            End If

                        Case "MeilleurTour"
                            ' The best-lap cell uses the same tests as the lap-time cell, and both
                            ' comparisons read TpsTour. There is no non-negative check here.
                            If MaCourse IsNot Nothing AndAlso RowConcurrents(i).NbTour > 0 Then
                                If Not MaCourse.MAC3 Then
                                    If MaCourse.MeilleurTour = RowConcurrents(i).TpsTour Then
                                        Me.Rows(i).Cells(j).Style.ForeColor = Color.Purple
                                    ElseIf RowConcurrents(i).MeilleurTour = RowConcurrents(i).TpsTour Then
                                        Me.Rows(i).Cells(j).Style.ForeColor = Color.Green
                                    Else
                                        Me.Rows(i).Cells(j).Style = Nothing
                                    End If
                                Else
                                    If Not RowConcurrents(i).Ecart1er = "" AndAlso RowConcurrents(i).Ecart1er(0) = "-"c Then
                                        Me.Rows(i).Cells(j).Style.ForeColor = Color.Purple
                                    Else
                                        Me.Rows(i).Cells(j).Style = Nothing
                                    End If
                                End If
                            Else
                                Me.Rows(i).Cells(j).Style = Nothing
                            End If

                        ' The intermediate columns Inter1 to Inter10 read the competitor field
                        ' with the same name as the column.
                        Case "Inter1", "Inter2", "Inter3", "Inter4", "Inter5", "Inter6", "Inter7", "Inter8", "Inter9", "Inter10"
                            If MaCourse IsNot Nothing Then
                                If Not MaCourse.MAC3 Then
                                    MeilleurInter = CType(RowConcurrents(i).Item(Columns(j).Name), Integer)
                                    ' The characters after 'Inter' give the sector number:
                                    ' 'Inter10' gives 10, which is compared with the race's
                                    ' MeilleurInter(9) and the competitor field 'MeilleurInter10'.
                                    IndexIntercalaire = CType(Columns(j).Name.Substring(5), Integer)
                                    ' A value equal to Constantes.TEMPS_MAX is never coloured.
                                    ' Purple means equal to the race best for that sector, green
                                    ' means equal to the competitor's own best.
                                    If Not MeilleurInter = Constantes.TEMPS_MAX AndAlso MeilleurInter = MaCourse.MeilleurInter(IndexIntercalaire - 1) Then
                                        Me.Rows(i).Cells(j).Style.ForeColor = Color.Purple
                                    ElseIf Not MeilleurInter = Constantes.TEMPS_MAX AndAlso MeilleurInter = CType(RowConcurrents(i).Item("MeilleurInter" & IndexIntercalaire), Integer) Then
                                        Me.Rows(i).Cells(j).Style.ForeColor = Color.Green
                                    Else
                                        Me.Rows(i).Cells(j).Style = Nothing
                                    End If
                                Else
                                    If Not RowConcurrents(i).Ecart1er = "" AndAlso RowConcurrents(i).Ecart1er(0) = "-"c Then
                                        Me.Rows(i).Cells(j).Style.ForeColor = Color.Purple
                                    Else
                                        Me.Rows(i).Cells(j).Style = Nothing
                                    End If
                                End If
                            Else
                                Me.Rows(i).Cells(j).Style = Nothing
                            End If

                        Case Else
                            Me.Rows(i).Cells(j).Style = Nothing
                    End Select

                    ' Runs after the Select for every cell when a fusion or championship is the
                    ' context, so its BackColor overrides the DarkOrange set on the image cell.
                    If mMaFusion IsNot Nothing OrElse mMaFusionChampionnat IsNot Nothing Then
                        If Columns(j).Name = "Image" Then
                            If Not Me.Rows(i).Cells(j).ToolTipText = "" Then
                                If mMaFusion IsNot Nothing Then
                                    ' Adds a line 'label NbStand / NbResultatsObligatoire', for
                                    ' example '3 / 5', under the status tooltip, or makes it the
                                    ' whole tooltip when the status tooltip is empty.
                                    Me.Rows(i).Cells(j).ToolTipText &= vbNewLine & My.Resources.lang.NbResultatObligatoire & " " & RowConcurrents(i).NbStand.ToString & " / " & mMaFusion.NbResultatsObligatoire.ToString
                                Else
                                    Me.Rows(i).Cells(j).ToolTipText &= vbNewLine & My.Resources.lang.NbResultatObligatoire & " " & RowConcurrents(i).NbStand.ToString & " / " & mMaFusionChampionnat.NbResultatsObligatoire.ToString
                                End If
                            Else
                                If mMaFusion IsNot Nothing Then
                                    Me.Rows(i).Cells(j).ToolTipText = My.Resources.lang.NbResultatObligatoire & " " & RowConcurrents(i).NbStand.ToString & " / " & mMaFusion.NbResultatsObligatoire.ToString
                                Else
                                    Me.Rows(i).Cells(j).ToolTipText = My.Resources.lang.NbResultatObligatoire & " " & RowConcurrents(i).NbStand.ToString & " / " & mMaFusionChampionnat.NbResultatsObligatoire.ToString
                                End If
                            End If
                        End If

                        ' Only the last column turns orange, and only when VitesseMoyTotal is 1;
                        ' every other cell gets a white background.
                        If j = Me.Columns.Count - 1 AndAlso RowConcurrents(i).VitesseMoyTotal = 1 Then
                            Me.Rows(i).Cells(j).Style.BackColor = Color.Orange
                        Else
                            Me.Rows(i).Cells(j).Style.BackColor = Color.White
                        End If
                    End If
                Next
            Next

            If Not mModeImpression AndAlso Columns.Contains("Info1") Then
                SetAutoSizeColonneInfo(True)
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes only the TempsTournant column from the stored rows, with precision 0.
    ''' AfficherConcurrents must have run before, and the row count must still match
    ''' mRowConcurrents.
    ''' </summary>
    Public Sub AfficherTempsTournant()
        Dim i As Integer

        If Columns.Contains("TempsTournant") Then
            For i = 0 To mRowConcurrents.Length - 1
                Me.Rows(i).Cells("TempsTournant").Value = Concurrents.GetChampsConcurrents(FormMain.MesIntitulesChamps, mRowConcurrents(i), "TempsTournant", 0, True, True, True)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Refills every column from Info1 to the last one, which are the columns AjouterColonnesInfo
    ''' appended, using the stored rows and precision 0. Exceptions are ignored.
    ''' </summary>
    Private Sub AfficherConcurrentsColonnesInfo()
        Dim i As Integer
        Dim j As Integer
        Dim ColIndex As Integer

        Try
            Me.SetAutoSizeColonneInfo(False)

            'Cherche la colonne Info1
            For i = 0 To Columns.Count - 1
                If Columns(i).Name = "Info1" Then
                    Exit For
                End If
            Next
            ' When no Info1 column exists the search leaves i at Columns.Count, so the inner loop
            ' below runs zero times.
            ColIndex = i


            For i = 0 To mRowConcurrents.Length - 1
                For j = ColIndex To Me.Columns.Count - 1
                    Me.Rows(i).Cells(j).Value = Concurrents.GetChampsConcurrents(FormMain.MesIntitulesChamps, mRowConcurrents(i), Columns(j).Name, 0, True, True, True)

                    If mMaFusion IsNot Nothing OrElse mMaFusionChampionnat IsNot Nothing Then
                        ' Same background rule as in AfficherConcurrents: orange on the last
                        ' column when VitesseMoyTotal is 1, white everywhere else.
                        If j = Me.Columns.Count - 1 AndAlso mRowConcurrents(i).VitesseMoyTotal = 1 Then
                            Me.Rows(i).Cells(j).Style.BackColor = Color.Orange
                        Else
                            Me.Rows(i).Cells(j).Style.BackColor = Color.White
                        End If
                    End If
                Next
            Next

            Me.SetAutoSizeColonneInfo(True)
        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Saves the layout after the left button is released over a column header on screen, which
    ''' covers header clicks and column drags that end over a header.
    ''' </summary>
    Private Sub DataGridViewConcurrent_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        'MouseUp puisque le Header perd sa propriété Sorted apres le ColumnHeaderMouseClick
        Dim objHit As DataGridView.HitTestInfo
        Dim Col As DataGridViewColumn

        Try
            ' Printed layouts are never saved from this handler.
            If mModeImpression Then
                Exit Sub
            End If

            objHit = Me.HitTest(e.X, e.Y)

            ' Any other hit type or mouse button leaves the layout unsaved.
            If objHit.Type = DataGridViewHitTestType.ColumnHeader AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
                Col = Columns(objHit.ColumnIndex)

                ' A release over a race column, or over the fusion or championship ranking column,
                ' does not save. These are the columns SauvegarderColonnes strips before writing.
                If Col.Name.StartsWith("Info") Then
                    Exit Sub
                End If

                If mMaFusion IsNot Nothing Then
                    If (mMaFusion.TypeFusion = 2 Or mMaFusion.TypeFusion = 3) AndAlso (Col.Name = "Points") Then
                        Exit Sub
                    End If

                    If mMaFusion.TypeFusion = 1 Then
                        If Col.Name = "NbTour" OrElse Col.Name = "TpsCumule" Then
                            Exit Sub
                        End If
                    End If

                    If mMaFusion.TypeFusion = 0 AndAlso Col.Name = "MeilleurTour" Then
                        Exit Sub
                    ElseIf mMaFusion.TypeFusion = 6 AndAlso Col.Name = "MeilleurTour" Then
                        Exit Sub
                    ElseIf mMaFusion.TypeFusion = 7 AndAlso Col.Name = "MeilleurTour" Then
                        Exit Sub
                    ElseIf mMaFusion.TypeFusion = 4 AndAlso Col.Name = "MoyenneMeilleurTour" Then
                        Exit Sub
                    ElseIf mMaFusion.TypeFusion = 5 AndAlso Col.Name = "DistanceParcourue" Then
                        Exit Sub
                    End If
                ElseIf mMaFusionChampionnat IsNot Nothing Then
                    If Col.Name = "Points" Then
                        Exit Sub
                    End If
                End If

                Col = Nothing

                ' Saving removes the race columns, writes the file, then re-creates those columns
                ' and refills them from the last row set.
                SauvegarderColonnes()
            End If

        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
