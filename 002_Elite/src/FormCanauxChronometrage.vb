''' <summary>
''' Canaux de chronométrage d'un dossier ou d'une course : le type, les canaux standards (ligne
''' d'arrivée, seconde ligne, entrée des stands ou arrivée de la piste 2, sortie des stands,
''' second tour complet), les secteurs 1 et 2 (chacun entre un canal de début et un canal de fin)
''' et les vitesses affichées. Un canal se choisit par son chronomètre (ceux des réglages, ou
''' Aucun) puis l'un des canaux de ce chronomètre. Les canaux donnés ne changent qu'à la
''' validation (btOK) ; l'appelant leur passe une copie s'il ne les reprend qu'à sa propre
''' validation.
''' </summary>
Public Class FormCanauxChronometrage
    Inherits Form

    Private ReadOnly MesCanaux As CanauxChronometrage

    Private ReadOnly TabCanaux As New TabControl
    Private ReadOnly pageCanaux As New TabPage
    Private ReadOnly pageSecteurs1 As New TabPage
    Private ReadOnly pageSecteurs2 As New TabPage
    Friend ReadOnly cbType As New ComboBox
    ''' <summary>Un choix par rang de MonCanalChronometrage.</summary>
    Friend ChoixStandards() As ChoixCanal
    Friend chkCompterTour() As CheckBox
    Friend LignesSecteur1() As LigneSecteur
    Friend LignesSecteur2() As LigneSecteur
    Friend ReadOnly numVitesseMin As New NumericUpDown
    Friend ReadOnly numVitesseMax As New NumericUpDown
    Private ReadOnly ErrorProviderCanaux As New ErrorProvider
    Friend WithEvents btOK As New Button
    Private ReadOnly btAnnuler As New Button

    ' Noms des types (l'index est la valeur de CanauxChronometrage.Type)
    Private ReadOnly NomsTypes() As String = {"Standard", "Karts", "CHRONO1", "CHRONO4", My.Resources.lang.Canal1Boucles2, My.Resources.lang.Canal1Boucles3, My.Resources.lang.Canaux2Boucles3}

    ''' <summary>
    ''' Un canal : son chronomètre (Aucun en tête de liste) et l'un des canaux de ce chronomètre
    ''' (l'élément i de la liste est le canal i + 1, comme dans Chronometres.ObtenirNomsCanaux).
    ''' </summary>
    Friend Class ChoixCanal
        Friend WithEvents cbChronometre As New ComboBox
        Friend ReadOnly cbCanal As New ComboBox

        Friend Sub New(ByVal Parent As Control, ByVal X As Integer, ByVal Y As Integer, ByVal MonCanal As CanalChronometrage)
            Dim MesChronometres As Chronometres = FormDemarrage.MySettings.MesChronometres
            cbChronometre.SetBounds(X, Y, 100, 21)
            cbChronometre.DropDownStyle = ComboBoxStyle.DropDownList
            cbChronometre.Items.Add(My.Resources.lang.Aucun)
            For i As Integer = 0 To MesChronometres.MonChronometre.Length - 1
                cbChronometre.Items.Add(My.Resources.lang.Decodeur & " " & (i + 1).ToString)
            Next
            cbCanal.SetBounds(X + 104, Y, 60, 21)
            cbCanal.DropDownStyle = ComboBoxStyle.DropDownList
            Parent.Controls.AddRange(New Control() {cbChronometre, cbCanal})

            ' Un chronomètre hors des réglages vaut Aucun ; un canal que le chronomètre n'a pas, son premier canal
            cbChronometre.SelectedIndex = If(MonCanal.IndexChronometre < MesChronometres.MonChronometre.Length, MonCanal.IndexChronometre + 1, 0)
            If MonCanal.Canal >= 1 AndAlso MonCanal.Canal <= cbCanal.Items.Count Then cbCanal.SelectedIndex = MonCanal.Canal - 1
        End Sub

        ' Les canaux offerts sont ceux du chronomètre choisi ; le rang choisi reste s'il existe encore
        Private Sub cbChronometre_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbChronometre.SelectedIndexChanged
            Dim Rang As Integer = cbCanal.SelectedIndex
            cbCanal.Items.Clear()
            If cbChronometre.SelectedIndex > 0 Then
                cbCanal.Items.AddRange(FormDemarrage.MySettings.MesChronometres.ObtenirNomsCanaux(CByte(cbChronometre.SelectedIndex - 1)))
                cbCanal.SelectedIndex = If(Rang >= 0 AndAlso Rang < cbCanal.Items.Count, Rang, 0)
            End If
            cbCanal.Enabled = cbChronometre.SelectedIndex > 0
        End Sub

        ''' <summary>
        ''' Vrai quand un chronomètre est choisi.
        ''' </summary>
        Friend ReadOnly Property EstChoisi As Boolean
            Get
                Return cbChronometre.SelectedIndex > 0 AndAlso cbCanal.SelectedIndex <> -1
            End Get
        End Property

        ''' <summary>
        ''' Le canal choisi ; sans chronomètre, AUCUN_CHRONOMETRE et le canal 0.
        ''' </summary>
        Friend Function Lire(ByVal CompterTour As Boolean) As CanalChronometrage
            If Not EstChoisi Then Return New CanalChronometrage(CanalChronometrage.AUCUN_CHRONOMETRE, 0, CompterTour)
            Return New CanalChronometrage(CByte(cbChronometre.SelectedIndex - 1), CByte(cbCanal.SelectedIndex + 1), CompterTour)
        End Function
    End Class

    ''' <summary>
    ''' Une ligne d'un secteur : canal de début, canal de fin, distance (en mètres), temps idéal et
    ''' afficheur OLED.
    ''' </summary>
    Friend Class LigneSecteur
        Friend ReadOnly lblSecteur As New Label
        Friend ReadOnly Debut As ChoixCanal
        Friend ReadOnly Fin As ChoixCanal
        Friend ReadOnly numDistance As New NumericUpDown
        Friend ReadOnly chkTempsIdeal As New CheckBox
        Friend ReadOnly chkOled As New CheckBox

        Friend Sub New(ByVal Parent As Control, ByVal Y As Integer, ByVal Intitule As String, ByVal MonSecteur As CanalSecteur)
            lblSecteur.SetBounds(8, Y + 3, 70, 18)
            lblSecteur.Text = Intitule
            Debut = New ChoixCanal(Parent, 80, Y, MonSecteur.CanalDebut)
            Fin = New ChoixCanal(Parent, 256, Y, MonSecteur.CanalFin)
            numDistance.SetBounds(432, Y, 70, 20)
            numDistance.Maximum = 999999
            numDistance.Value = Math.Max(0, Math.Min(999999, MonSecteur.Distance))
            chkTempsIdeal.SetBounds(530, Y, 20, 20)
            chkTempsIdeal.Checked = MonSecteur.TempsIdeal
            chkOled.SetBounds(590, Y, 20, 20)
            chkOled.Checked = MonSecteur.Oled
            Parent.Controls.AddRange(New Control() {lblSecteur, numDistance, chkTempsIdeal, chkOled})
        End Sub

        ''' <summary>
        ''' Vrai pour un secteur dont un seul des deux canaux est choisi : il ne serait jamais actif
        ''' (CanalSecteur.EstCanalActif).
        ''' </summary>
        Friend ReadOnly Property EstIncomplet As Boolean
            Get
                Return Debut.EstChoisi <> Fin.EstChoisi
            End Get
        End Property

        Friend Function Lire() As CanalSecteur
            Return New CanalSecteur With {.CanalDebut = Debut.Lire(False), .CanalFin = Fin.Lire(False), .Distance = CInt(numDistance.Value),
                                          .TempsIdeal = chkTempsIdeal.Checked, .Oled = chkOled.Checked}
        End Function
    End Class

    ''' <summary>
    ''' Opens the dialog on the given channels; they get the values of the controls only when the
    ''' user validates (DialogResult OK).
    ''' </summary>
    Public Sub New(ByVal MesCanaux As CanauxChronometrage)
        Me.MesCanaux = MesCanaux

        Me.Text = My.Resources.lang.CanauxChronometrage
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(640, 400)

        TabCanaux.SetBounds(8, 8, 624, 352)
        pageCanaux.Text = My.Resources.lang.Parametres
        pageSecteurs1.Text = My.Resources.lang.GestionBoucleInter & " 1"
        pageSecteurs2.Text = My.Resources.lang.GestionBoucleInter & " 2"
        TabCanaux.TabPages.AddRange(New TabPage() {pageCanaux, pageSecteurs1, pageSecteurs2})

        ' Type et canaux standards
        Dim lblType As New Label With {.Text = My.Resources.lang.Type & " :"}
        lblType.SetBounds(8, 15, 250, 18)
        cbType.SetBounds(262, 12, 200, 21)
        cbType.DropDownStyle = ComboBoxStyle.DropDownList
        cbType.Items.AddRange(NomsTypes)
        cbType.SelectedIndex = If(MesCanaux.Type >= 0 AndAlso MesCanaux.Type < NomsTypes.Length, MesCanaux.Type, 0)
        Dim lblCompterTour As New Label With {.Text = My.Resources.lang.CompteTour, .AutoSize = True}
        lblCompterTour.Location = New Point(440, 46)
        pageCanaux.Controls.AddRange(New Control() {lblType, cbType, lblCompterTour})

        Dim Intitules() As String = {My.Resources.lang.BoucleArrivee, My.Resources.lang.SecondeLigne,
            My.Resources.lang.EntreeStand & " / " & My.Resources.lang.BoucleArrivee & " " & My.Resources.lang.Piste & " 2",
            My.Resources.lang.SortieStand, My.Resources.lang.SecondTourComplet}
        Dim NbCanaux As Integer = MesCanaux.MonCanalChronometrage.Length
        ReDim ChoixStandards(NbCanaux - 1)
        ReDim chkCompterTour(NbCanaux - 1)
        For i As Integer = 0 To NbCanaux - 1
            Dim Y As Integer = 66 + i * 28
            Dim lblCanal As New Label With {.Text = If(i < Intitules.Length, Intitules(i), My.Resources.lang.Canal & " " & i.ToString) & " :"}
            lblCanal.SetBounds(8, Y + 3, 250, 18)
            ChoixStandards(i) = New ChoixCanal(pageCanaux, 262, Y, MesCanaux.MonCanalChronometrage(i))
            chkCompterTour(i) = New CheckBox With {.Checked = MesCanaux.MonCanalChronometrage(i).CompterTour}
            chkCompterTour(i).SetBounds(470, Y, 20, 20)
            pageCanaux.Controls.AddRange(New Control() {lblCanal, chkCompterTour(i)})
        Next

        ' Vitesses affichées (km/h)
        Dim YVitesse As Integer = 76 + NbCanaux * 28
        Dim lblVitesseMin As New Label With {.Text = My.Resources.lang.VitesseMinAffichee & " :"}
        lblVitesseMin.SetBounds(8, YVitesse + 3, 250, 18)
        numVitesseMin.SetBounds(262, YVitesse, 80, 20)
        Dim lblVitesseMax As New Label With {.Text = My.Resources.lang.VitesseMaxAffichee & " :"}
        lblVitesseMax.SetBounds(8, YVitesse + 31, 250, 18)
        numVitesseMax.SetBounds(262, YVitesse + 28, 80, 20)
        For Each MonNum As NumericUpDown In {numVitesseMin, numVitesseMax}
            MonNum.DecimalPlaces = 1
            MonNum.Maximum = 9999
        Next
        numVitesseMin.Value = CDec(Math.Max(0, Math.Min(9999, MesCanaux.VitesseMinAffichee)))
        numVitesseMax.Value = CDec(Math.Max(0, Math.Min(9999, MesCanaux.VitesseMaxAffichee)))
        pageCanaux.Controls.AddRange(New Control() {lblVitesseMin, numVitesseMin, lblVitesseMax, numVitesseMax})

        LignesSecteur1 = CreerLignesSecteur(pageSecteurs1, MesCanaux.MesCanauxSecteur1)
        LignesSecteur2 = CreerLignesSecteur(pageSecteurs2, MesCanaux.MesCanauxSecteur2)

        ErrorProviderCanaux.ContainerControl = Me
        btOK.SetBounds(476, 368, 75, 23)
        btOK.Text = My.Resources.lang.OK
        btAnnuler.SetBounds(557, 368, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.DialogResult = DialogResult.Cancel
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler

        Me.Controls.AddRange(New Control() {TabCanaux, btOK, btAnnuler})
    End Sub

    ' Un texte du fichier de langue qui n'a pas de propriété ; son nom s'il manque
    Private Shared Function ObtenirTexte(ByVal Nom As String) As String
        Return If(My.Resources.lang.ResourceManager.GetString(Nom, My.Resources.lang.Culture), Nom)
    End Function

    ' Une page de secteurs : ses entêtes de colonnes, puis une ligne par secteur (Inter 1, Inter 2...)
    Private Shared Function CreerLignesSecteur(ByVal MaPage As TabPage, ByVal MesSecteurs() As CanalSecteur) As LigneSecteur()
        Dim Entetes() As Label = {New Label With {.Text = My.Resources.lang.CanalDebut, .Location = New Point(80, 10)}, New Label With {.Text = My.Resources.lang.CanalFin, .Location = New Point(256, 10)},
            New Label With {.Text = My.Resources.lang.Distance & " (m)", .Location = New Point(432, 10)}, New Label With {.Text = ObtenirTexte("TempsIdeal"), .Location = New Point(510, 10)},
            New Label With {.Text = ObtenirTexte("OLED"), .Location = New Point(580, 10)}}
        For Each MonEntete As Label In Entetes
            MonEntete.AutoSize = True
        Next
        MaPage.Controls.AddRange(Entetes)

        Dim MesLignes(MesSecteurs.Length - 1) As LigneSecteur
        For i As Integer = 0 To MesSecteurs.Length - 1
            MesLignes(i) = New LigneSecteur(MaPage, 32 + i * 28, ObtenirTexte("Inter" & (i + 1).ToString), MesSecteurs(i))
        Next
        MaPage.AutoScroll = True
        Return MesLignes
    End Function

    ''' <summary>
    ''' Le premier défaut des contrôles, Nothing sans défaut : un secteur dont un seul canal est
    ''' choisi (il ne serait jamais actif), ou une vitesse minimum au-dessus de la vitesse maximum
    ''' (aucune vitesse ne serait affichée). Le contrôle en cause est marqué et sa page montrée.
    ''' </summary>
    Friend Function VerifierCanaux() As String
        ErrorProviderCanaux.Clear()
        For Each MesLignes As LigneSecteur() In {LignesSecteur1, LignesSecteur2}
            For Each MaLigne As LigneSecteur In MesLignes
                If MaLigne.EstIncomplet Then
                    Dim Erreur As String = MaLigne.lblSecteur.Text & " : " & My.Resources.lang.InfoBoucleIntermediaire
                    ErrorProviderCanaux.SetError(MaLigne.Fin.cbCanal, Erreur)
                    TabCanaux.SelectedTab = CType(MaLigne.lblSecteur.Parent, TabPage)
                    Return Erreur
                End If
            Next
        Next
        If numVitesseMin.Value > numVitesseMax.Value Then
            Dim Erreur As String = My.Resources.lang.VitesseMinAffichee & " > " & My.Resources.lang.VitesseMaxAffichee
            ErrorProviderCanaux.SetError(numVitesseMax, Erreur)
            TabCanaux.SelectedTab = pageCanaux
            Return Erreur
        End If
        Return Nothing
    End Function

    ' Des canaux en défaut sont refusés ; sinon les canaux donnés prennent les valeurs des contrôles
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        If VerifierCanaux() IsNot Nothing Then Exit Sub

        MesCanaux.Type = cbType.SelectedIndex
        For i As Integer = 0 To ChoixStandards.Length - 1
            MesCanaux.MonCanalChronometrage(i) = ChoixStandards(i).Lire(chkCompterTour(i).Checked)
        Next
        For i As Integer = 0 To LignesSecteur1.Length - 1
            MesCanaux.MesCanauxSecteur1(i) = LignesSecteur1(i).Lire
        Next
        For i As Integer = 0 To LignesSecteur2.Length - 1
            MesCanaux.MesCanauxSecteur2(i) = LignesSecteur2(i).Lire
        Next
        MesCanaux.VitesseMinAffichee = CSng(numVitesseMin.Value)
        MesCanaux.VitesseMaxAffichee = CSng(numVitesseMax.Value)
        ' Les colonnes Info suivent les secteurs modifiés
        MesCanaux.CreerCacheCanaux()
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
