Namespace My.Resources

    '''<summary>
    '''  Une classe de ressource fortement typée destinée, entre autres, à la consultation des chaînes localisées.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Class lang

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Retourne l'instance ResourceManager mise en cache utilisée par cette classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Elite.lang", GetType(lang).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Remplace la propriété CurrentUICulture du thread actuel pour toutes
        '''  les recherches de ressources à l'aide de cette classe de ressource fortement typée.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Low battery.
        '''</summary>
        Friend Shared ReadOnly Property AccusBas() As String
            Get
                Return ResourceManager.GetString("AccusBas", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Enable channel.
        '''</summary>
        Friend Shared ReadOnly Property ActiverCanal() As String
            Get
                Return ResourceManager.GetString("ActiverCanal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Enable the custom countdown.
        '''</summary>
        Friend Shared ReadOnly Property ActiverDecomptePerso() As String
            Get
                Return ResourceManager.GetString("ActiverDecomptePerso", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Enable messages.
        '''</summary>
        Friend Shared ReadOnly Property ActiverMessages() As String
            Get
                Return ResourceManager.GetString("ActiverMessages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show messages on the page.
        '''</summary>
        Friend Shared ReadOnly Property ActiverMessagesPage() As String
            Get
                Return ResourceManager.GetString("ActiverMessagesPage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Enable tracking.
        '''</summary>
        Friend Shared ReadOnly Property ActiverTracking() As String
            Get
                Return ResourceManager.GetString("ActiverTracking", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Refresh the page in the browser.
        '''</summary>
        Friend Shared ReadOnly Property ActualiserPage() As String
            Get
                Return ResourceManager.GetString("ActualiserPage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à IP address.
        '''</summary>
        Friend Shared ReadOnly Property AdresseIP() As String
            Get
                Return ResourceManager.GetString("AdresseIP", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Display.
        '''</summary>
        Friend Shared ReadOnly Property Affichage() As String
            Get
                Return ResourceManager.GetString("Affichage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à TV display.
        '''</summary>
        Friend Shared ReadOnly Property AffichageTV() As String
            Get
                Return ResourceManager.GetString("AffichageTV", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show standings in two columns.
        '''</summary>
        Friend Shared ReadOnly Property Afficher2Colonnes() As String
            Get
                Return ResourceManager.GetString("Afficher2Colonnes", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show competitor.
        '''</summary>
        Friend Shared ReadOnly Property AfficherConcurrent() As String
            Get
                Return ResourceManager.GetString("AfficherConcurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show category colours.
        '''</summary>
        Friend Shared ReadOnly Property AfficherCouleursCategorie() As String
            Get
                Return ResourceManager.GetString("AfficherCouleursCategorie", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show the decoder status in the status bar.
        '''</summary>
        Friend Shared ReadOnly Property AfficherEtatDecodeurs() As String
            Get
                Return ResourceManager.GetString("AfficherEtatDecodeurs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show the manual passing window on a photocell passing.
        '''</summary>
        Friend Shared ReadOnly Property AfficherFenetrePassageManuel() As String
            Get
                Return ResourceManager.GetString("AfficherFenetrePassageManuel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show the competitor window for an unidentified passing.
        '''</summary>
        Friend Shared ReadOnly Property AfficherFenetrePassageNonIdentifie() As String
            Get
                Return ResourceManager.GetString("AfficherFenetrePassageNonIdentifie", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show best sectors.
        '''</summary>
        Friend Shared ReadOnly Property AfficherMeilleursSecteurs() As String
            Get
                Return ResourceManager.GetString("AfficherMeilleursSecteurs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show competitor passings.
        '''</summary>
        Friend Shared ReadOnly Property AfficherPassageConcurrent() As String
            Get
                Return ResourceManager.GetString("AfficherPassageConcurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show passings.
        '''</summary>
        Friend Shared ReadOnly Property AfficherPassages() As String
            Get
                Return ResourceManager.GetString("AfficherPassages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show the intermediate passings.
        '''</summary>
        Friend Shared ReadOnly Property AfficherPassagesIntermediaires() As String
            Get
                Return ResourceManager.GetString("AfficherPassagesIntermediaires", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show lap passings.
        '''</summary>
        Friend Shared ReadOnly Property AfficherPassagesTour() As String
            Get
                Return ResourceManager.GetString("AfficherPassagesTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show penalties and bonuses.
        '''</summary>
        Friend Shared ReadOnly Property AfficherPenaliteBonus() As String
            Get
                Return ResourceManager.GetString("AfficherPenaliteBonus", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show the penalty points in the rounds.
        '''</summary>
        Friend Shared ReadOnly Property AfficherPointsPenaliteManche() As String
            Get
                Return ResourceManager.GetString("AfficherPointsPenaliteManche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show grid lines.
        '''</summary>
        Friend Shared ReadOnly Property AfficherQuadrillage() As String
            Get
                Return ResourceManager.GetString("AfficherQuadrillage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show calculated result.
        '''</summary>
        Friend Shared ReadOnly Property AfficherResultatCalcule() As String
            Get
                Return ResourceManager.GetString("AfficherResultatCalcule", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show the race result on the TVs.
        '''</summary>
        Friend Shared ReadOnly Property AfficherResultatTV() As String
            Get
                Return ResourceManager.GetString("AfficherResultatTV", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show times in seconds.
        '''</summary>
        Friend Shared ReadOnly Property AfficherTempsSeconde() As String
            Get
                Return ResourceManager.GetString("AfficherTempsSeconde", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Show all images.
        '''</summary>
        Friend Shared ReadOnly Property AfficherToutesLesImages() As String
            Get
                Return ResourceManager.GetString("AfficherToutesLesImages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à On-board displays.
        '''</summary>
        Friend Shared ReadOnly Property AfficheursEmbarques() As String
            Get
                Return ResourceManager.GetString("AfficheursEmbarques", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Elite help.
        '''</summary>
        Friend Shared ReadOnly Property AideElite() As String
            Get
                Return ResourceManager.GetString("AideElite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Add.
        '''</summary>
        Friend Shared ReadOnly Property Ajouter() As String
            Get
                Return ResourceManager.GetString("Ajouter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Add TC.
        '''</summary>
        Friend Shared ReadOnly Property AjouterCH() As String
            Get
                Return ResourceManager.GetString("AjouterCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Add competitor.
        '''</summary>
        Friend Shared ReadOnly Property AjouterConcurrent() As String
            Get
                Return ResourceManager.GetString("AjouterConcurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Add or remove images.
        '''</summary>
        Friend Shared ReadOnly Property AjouterSupprimerImages() As String
            Get
                Return ResourceManager.GetString("AjouterSupprimerImages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Add or remove columns.
        '''</summary>
        Friend Shared ReadOnly Property AjoutSuppColonne() As String
            Get
                Return ResourceManager.GetString("AjoutSuppColonne", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Alignment.
        '''</summary>
        Friend Shared ReadOnly Property Alignement() As String
            Get
                Return ResourceManager.GetString("Alignement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à MsgLicenceRefusee.
        '''</summary>
        Friend Shared ReadOnly Property MsgLicenceRefusee() As String
            Get
                Return ResourceManager.GetString("MsgLicenceRefusee", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à German.
        '''</summary>
        Friend Shared ReadOnly Property Allemand() As String
            Get
                Return ResourceManager.GetString("Allemand", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à English.
        '''</summary>
        Friend Shared ReadOnly Property Anglais() As String
            Get
                Return ResourceManager.GetString("Anglais", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Cancel.
        '''</summary>
        Friend Shared ReadOnly Property Annuler() As String
            Get
                Return ResourceManager.GetString("Annuler", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Cancel the negative points.
        '''</summary>
        Friend Shared ReadOnly Property AnnulerPointsNegatifs() As String
            Get
                Return ResourceManager.GetString("AnnulerPointsNegatifs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Missing time controls.
        '''</summary>
        Friend Shared ReadOnly Property AnomalieCHManque() As String
            Get
                Return ResourceManager.GetString("AnomalieCHManque", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Early start.
        '''</summary>
        Friend Shared ReadOnly Property AnomalieDepartAnticipe() As String
            Get
                Return ResourceManager.GetString("AnomalieDepartAnticipe", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Time control penalties.
        '''</summary>
        Friend Shared ReadOnly Property AnomaliePenalites() As String
            Get
                Return ResourceManager.GetString("AnomaliePenalites", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Detected anomalies.
        '''</summary>
        Friend Shared ReadOnly Property AnomaliesDetectee() As String
            Get
                Return ResourceManager.GetString("AnomaliesDetectee", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Missing special stages.
        '''</summary>
        Friend Shared ReadOnly Property AnomalieSpecialesManque() As String
            Get
                Return ResourceManager.GetString("AnomalieSpecialesManque", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Competitors with a status.
        '''</summary>
        Friend Shared ReadOnly Property AnomalieStatut() As String
            Get
                Return ResourceManager.GetString("AnomalieStatut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à All time controls done, special stages missing.
        '''</summary>
        Friend Shared ReadOnly Property AnomalieTousCHSpecialesManque() As String
            Get
                Return ResourceManager.GetString("AnomalieTousCHSpecialesManque", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à All special stages done, time controls missing.
        '''</summary>
        Friend Shared ReadOnly Property AnomalieToutesSpecialesCHManque() As String
            Get
                Return ResourceManager.GetString("AnomalieToutesSpecialesCHManque", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Apply.
        '''</summary>
        Friend Shared ReadOnly Property Appliquer() As String
            Get
                Return ResourceManager.GetString("Appliquer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Apply the same settings to all selected categories.
        '''</summary>
        Friend Shared ReadOnly Property AppliquerMemeConfiguration() As String
            Get
                Return ResourceManager.GetString("AppliquerMemeConfiguration", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Apply the status.
        '''</summary>
        Friend Shared ReadOnly Property AppliquerStatut() As String
            Get
                Return ResourceManager.GetString("AppliquerStatut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Status for a missed time control.
        '''</summary>
        Friend Shared ReadOnly Property AppliquerStatutManqueCH() As String
            Get
                Return ResourceManager.GetString("AppliquerStatutManqueCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Status for a missed special stage.
        '''</summary>
        Friend Shared ReadOnly Property AppliquerStatutManqueSpeciale() As String
            Get
                Return ResourceManager.GetString("AppliquerStatutManqueSpeciale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Status when the maximum lateness is exceeded.
        '''</summary>
        Friend Shared ReadOnly Property AppliquerStatutRetardMaxCH() As String
            Get
                Return ResourceManager.GetString("AppliquerStatutRetardMaxCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à About Elite.
        '''</summary>
        Friend Shared ReadOnly Property AProposElite() As String
            Get
                Return ResourceManager.GetString("AProposElite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Aqua.
        '''</summary>
        Friend Shared ReadOnly Property Aqua() As String
            Get
                Return ResourceManager.GetString("Aqua", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Silver.
        '''</summary>
        Friend Shared ReadOnly Property Argent() As String
            Get
                Return ResourceManager.GetString("Argent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Stop.
        '''</summary>
        Friend Shared ReadOnly Property Arreter() As String
            Get
                Return ResourceManager.GetString("Arreter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Stop the race time under red flag.
        '''</summary>
        Friend Shared ReadOnly Property ArreterTempsDrapeauRouge() As String
            Get
                Return ResourceManager.GetString("ArreterTempsDrapeauRouge", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Background.
        '''</summary>
        Friend Shared ReadOnly Property ArrierePlan() As String
            Get
                Return ResourceManager.GetString("ArrierePlan", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Finish.
        '''</summary>
        Friend Shared ReadOnly Property Arrivee() As String
            Get
                Return ResourceManager.GetString("Arrivee", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Automatic finish.
        '''</summary>
        Friend Shared ReadOnly Property ArriveeAuto() As String
            Get
                Return ResourceManager.GetString("ArriveeAuto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Automatic finish of unknown transponders.
        '''</summary>
        Friend Shared ReadOnly Property ArriveeAutomatiqueTranspondeurInconnu() As String
            Get
                Return ResourceManager.GetString("ArriveeAutomatiqueTranspondeurInconnu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à rounded.
        '''</summary>
        Friend Shared ReadOnly Property Arrondi() As String
            Get
                Return ResourceManager.GetString("Arrondi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Round up to the next number of laps.
        '''</summary>
        Friend Shared ReadOnly Property ArrondirNombreSup() As String
            Get
                Return ResourceManager.GetString("ArrondirNombreSup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Assign track number.
        '''</summary>
        Friend Shared ReadOnly Property AttribuerNumeroPiste() As String
            Get
                Return ResourceManager.GetString("AttribuerNumeroPiste", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Assign passings to competitors.
        '''</summary>
        Friend Shared ReadOnly Property AttribuerPassageAuxConcurrents() As String
            Get
                Return ResourceManager.GetString("AttribuerPassageAuxConcurrents", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Assign a points table.
        '''</summary>
        Friend Shared ReadOnly Property AttribuerTablePoints() As String
            Get
                Return ResourceManager.GetString("AttribuerTablePoints", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Assign transponders.
        '''</summary>
        Friend Shared ReadOnly Property AttribuerTR() As String
            Get
                Return ResourceManager.GetString("AttribuerTR", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Send the transponder assignments to the TC decoders.
        '''</summary>
        Friend Shared ReadOnly Property AttributionTranspondeurCH() As String
            Get
                Return ResourceManager.GetString("AttributionTranspondeurCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à None.
        '''</summary>
        Friend Shared ReadOnly Property Aucun() As String
            Get
                Return ResourceManager.GetString("Aucun", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Allow the chequered flag on a pit passing.
        '''</summary>
        Friend Shared ReadOnly Property AutoriserDamierStand() As String
            Get
                Return ResourceManager.GetString("AutoriserDamierStand", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Allow the best lap on the first lap.
        '''</summary>
        Friend Shared ReadOnly Property AutoriserMT1erTour() As String
            Get
                Return ResourceManager.GetString("AutoriserMT1erTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Allow the best lap with a pit passing.
        '''</summary>
        Friend Shared ReadOnly Property AutoriserMTStand() As String
            Get
                Return ResourceManager.GetString("AutoriserMTStand", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Early check-in allowed.
        '''</summary>
        Friend Shared ReadOnly Property AutoriserPointageAvance() As String
            Get
                Return ResourceManager.GetString("AutoriserPointageAvance", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Allow tracking under green flag.
        '''</summary>
        Friend Shared ReadOnly Property AutoriserTrackingDrapeauVert() As String
            Get
                Return ResourceManager.GetString("AutoriserTrackingDrapeauVert", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Other.
        '''</summary>
        Friend Shared ReadOnly Property Autres() As String
            Get
                Return ResourceManager.GetString("Autres", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à bottom.
        '''</summary>
        Friend Shared ReadOnly Property Bas() As String
            Get
                Return ResourceManager.GetString("Bas", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Database.
        '''</summary>
        Friend Shared ReadOnly Property BaseDonnees() As String
            Get
                Return ResourceManager.GetString("BaseDonnees", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Event database.
        '''</summary>
        Friend Shared ReadOnly Property BaseDonneesEpreuve() As String
            Get
                Return ResourceManager.GetString("BaseDonneesEpreuve", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à FFM licence holders database.
        '''</summary>
        Friend Shared ReadOnly Property BaseLicenciesFFM() As String
            Get
                Return ResourceManager.GetString("BaseLicenciesFFM", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Beep.
        '''</summary>
        Friend Shared ReadOnly Property Bip() As String
            Get
                Return ResourceManager.GetString("Bip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à White.
        '''</summary>
        Friend Shared ReadOnly Property Blanc() As String
            Get
                Return ResourceManager.GetString("Blanc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Blue.
        '''</summary>
        Friend Shared ReadOnly Property Bleu() As String
            Get
                Return ResourceManager.GetString("Bleu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Freeze the TV display.
        '''</summary>
        Friend Shared ReadOnly Property BloquerAffichageTV() As String
            Get
                Return ResourceManager.GetString("BloquerAffichageTV", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Maroon.
        '''</summary>
        Friend Shared ReadOnly Property Bordeaux() As String
            Get
                Return ResourceManager.GetString("Bordeaux", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Loop.
        '''</summary>
        Friend Shared ReadOnly Property Boucle() As String
            Get
                Return ResourceManager.GetString("Boucle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Arrival loop.
        '''</summary>
        Friend Shared ReadOnly Property BoucleArrivee() As String
            Get
                Return ResourceManager.GetString("BoucleArrivee", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Start loop.
        '''</summary>
        Friend Shared ReadOnly Property BoucleDepart() As String
            Get
                Return ResourceManager.GetString("BoucleDepart", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Intermediate loop for OLED displays.
        '''</summary>
        Friend Shared ReadOnly Property BoucleIntermedaireOLED() As String
            Get
                Return ResourceManager.GetString("BoucleIntermedaireOLED", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Joker loop.
        '''</summary>
        Friend Shared ReadOnly Property BoucleJoker() As String
            Get
                Return ResourceManager.GetString("BoucleJoker", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à A passing through the joker loop cancels the lap.
        '''</summary>
        Friend Shared ReadOnly Property BoucleJokerAnnuleTour() As String
            Get
                Return ResourceManager.GetString("BoucleJokerAnnuleTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Broadcast.
        '''</summary>
        Friend Shared ReadOnly Property Broadcast() As String
            Get
                Return ResourceManager.GetString("Broadcast", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Broadcast the standings.
        '''</summary>
        Friend Shared ReadOnly Property BroadcastClassement() As String
            Get
                Return ResourceManager.GetString("BroadcastClassement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Broadcast the passings.
        '''</summary>
        Friend Shared ReadOnly Property BroadcastPassages() As String
            Get
                Return ResourceManager.GetString("BroadcastPassages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à High noise.
        '''</summary>
        Friend Shared ReadOnly Property BruitHaut() As String
            Get
                Return ResourceManager.GetString("BruitHaut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Very high noise.
        '''</summary>
        Friend Shared ReadOnly Property BruitTresHaut() As String
            Get
                Return ResourceManager.GetString("BruitTresHaut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Calculate.
        '''</summary>
        Friend Shared ReadOnly Property Calculer() As String
            Get
                Return ResourceManager.GetString("Calculer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Calculate the standings.
        '''</summary>
        Friend Shared ReadOnly Property CalculerClassement() As String
            Get
                Return ResourceManager.GetString("CalculerClassement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Calculate the standings at each lap.
        '''</summary>
        Friend Shared ReadOnly Property CalculerClassementTour() As String
            Get
                Return ResourceManager.GetString("CalculerClassementTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Channel.
        '''</summary>
        Friend Shared ReadOnly Property Canal() As String
            Get
                Return ResourceManager.GetString("Canal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à 1 channel, 2 loops.
        '''</summary>
        Friend Shared ReadOnly Property Canal1Boucles2() As String
            Get
                Return ResourceManager.GetString("Canal1Boucles2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à 1 channel, 3 loops.
        '''</summary>
        Friend Shared ReadOnly Property Canal1Boucles3() As String
            Get
                Return ResourceManager.GetString("Canal1Boucles3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Start channel.
        '''</summary>
        Friend Shared ReadOnly Property CanalDebut() As String
            Get
                Return ResourceManager.GetString("CanalDebut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à End channel.
        '''</summary>
        Friend Shared ReadOnly Property CanalFin() As String
            Get
                Return ResourceManager.GetString("CanalFin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à 2 channels, 3 loops.
        '''</summary>
        Friend Shared ReadOnly Property Canaux2Boucles3() As String
            Get
                Return ResourceManager.GetString("Canaux2Boucles3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Timing channels.
        '''</summary>
        Friend Shared ReadOnly Property CanauxChronometrage() As String
            Get
                Return ResourceManager.GetString("CanauxChronometrage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Channels of this race.
        '''</summary>
        Friend Shared ReadOnly Property CanauxCourse() As String
            Get
                Return ResourceManager.GetString("CanauxCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Channels of the folder.
        '''</summary>
        Friend Shared ReadOnly Property CanauxDossier() As String
            Get
                Return ResourceManager.GetString("CanauxDossier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Category.
        '''</summary>
        Friend Shared ReadOnly Property Categorie() As String
            Get
                Return ResourceManager.GetString("Categorie", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Hundredth.
        '''</summary>
        Friend Shared ReadOnly Property Centieme() As String
            Get
                Return ResourceManager.GetString("Centieme", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Centre.
        '''</summary>
        Friend Shared ReadOnly Property Centre() As String
            Get
                Return ResourceManager.GetString("Centre", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à TC.
        '''</summary>
        Friend Shared ReadOnly Property CH() As String
            Get
                Return ResourceManager.GetString("CH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à TC to do.
        '''</summary>
        Friend Shared ReadOnly Property CHAFaire() As String
            Get
                Return ResourceManager.GetString("CHAFaire", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Field.
        '''</summary>
        Friend Shared ReadOnly Property Champ() As String
            Get
                Return ResourceManager.GetString("Champ", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Championship.
        '''</summary>
        Friend Shared ReadOnly Property Championnat() As String
            Get
                Return ResourceManager.GetString("Championnat", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Change pages automatically.
        '''</summary>
        Friend Shared ReadOnly Property ChangementPages() As String
            Get
                Return ResourceManager.GetString("ChangementPages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Load.
        '''</summary>
        Friend Shared ReadOnly Property Charger() As String
            Get
                Return ResourceManager.GetString("Charger", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Image path.
        '''</summary>
        Friend Shared ReadOnly Property CheminImage() As String
            Get
                Return ResourceManager.GetString("CheminImage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à TC done.
        '''</summary>
        Friend Shared ReadOnly Property CHFait() As String
            Get
                Return ResourceManager.GetString("CHFait", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Chinese.
        '''</summary>
        Friend Shared ReadOnly Property Chinois() As String
            Get
                Return ResourceManager.GetString("Chinois", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Physical TC.
        '''</summary>
        Friend Shared ReadOnly Property CHReel() As String
            Get
                Return ResourceManager.GetString("CHReel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Timing.
        '''</summary>
        Friend Shared ReadOnly Property Chronometrage() As String
            Get
                Return ResourceManager.GetString("Chronometrage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à The timers give the time of day.
        '''</summary>
        Friend Shared ReadOnly Property ChronometresHeureJour() As String
            Get
                Return ResourceManager.GetString("ChronometresHeureJour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings.
        '''</summary>
        Friend Shared ReadOnly Property Classement() As String
            Get
                Return ResourceManager.GetString("Classement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings by distance.
        '''</summary>
        Friend Shared ReadOnly Property ClassementDistance() As String
            Get
                Return ResourceManager.GetString("ClassementDistance", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings of each crew member.
        '''</summary>
        Friend Shared ReadOnly Property ClassementEquipage() As String
            Get
                Return ResourceManager.GetString("ClassementEquipage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings by best lap.
        '''</summary>
        Friend Shared ReadOnly Property ClassementMeilleurTour() As String
            Get
                Return ResourceManager.GetString("ClassementMeilleurTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings by average of the 3 best laps.
        '''</summary>
        Friend Shared ReadOnly Property ClassementMoyenne3MeilleurTour() As String
            Get
                Return ResourceManager.GetString("ClassementMoyenne3MeilleurTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings by number of laps.
        '''</summary>
        Friend Shared ReadOnly Property ClassementNbTour() As String
            Get
                Return ResourceManager.GetString("ClassementNbTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Connected clients.
        '''</summary>
        Friend Shared ReadOnly Property ClientsConnectes() As String
            Get
                Return ResourceManager.GetString("ClientsConnectes", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Code after the standings.
        '''</summary>
        Friend Shared ReadOnly Property CodeApres() As String
            Get
                Return ResourceManager.GetString("CodeApres", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Code before the standings.
        '''</summary>
        Friend Shared ReadOnly Property CodeAvant() As String
            Get
                Return ResourceManager.GetString("CodeAvant", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Edit the category codes.
        '''</summary>
        Friend Shared ReadOnly Property CodesCategoriesFFM() As String
            Get
                Return ResourceManager.GetString("CodesCategoriesFFM", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Paste.
        '''</summary>
        Friend Shared ReadOnly Property Coller() As String
            Get
                Return ResourceManager.GetString("Coller", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Column.
        '''</summary>
        Friend Shared ReadOnly Property Colonne() As String
            Get
                Return ResourceManager.GetString("Colonne", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Columns.
        '''</summary>
        Friend Shared ReadOnly Property Colonnes() As String
            Get
                Return ResourceManager.GetString("Colonnes", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Count the first passing as a full lap.
        '''</summary>
        Friend Shared ReadOnly Property Compter1erPassage() As String
            Get
                Return ResourceManager.GetString("Compter1erPassage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Count a split as a lap.
        '''</summary>
        Friend Shared ReadOnly Property CompterInterCommeTour() As String
            Get
                Return ResourceManager.GetString("CompterInterCommeTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Count all the competitors of the group.
        '''</summary>
        Friend Shared ReadOnly Property CompterTousConcurrentsGroupe() As String
            Get
                Return ResourceManager.GetString("CompterTousConcurrentsGroupe", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Counts a lap.
        '''</summary>
        Friend Shared ReadOnly Property CompteTour() As String
            Get
                Return ResourceManager.GetString("CompteTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Passing counter.
        '''</summary>
        Friend Shared ReadOnly Property CompteurPassage() As String
            Get
                Return ResourceManager.GetString("CompteurPassage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Competitor.
        '''</summary>
        Friend Shared ReadOnly Property Concurrent() As String
            Get
                Return ResourceManager.GetString("Concurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Active crew member.
        '''</summary>
        Friend Shared ReadOnly Property ConcurrentActifEquipage() As String
            Get
                Return ResourceManager.GetString("ConcurrentActifEquipage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à competitors.
        '''</summary>
        Friend Shared ReadOnly Property Concurrents() As String
            Get
                Return ResourceManager.GetString("Concurrents", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Competitors of the race.
        '''</summary>
        Friend Shared ReadOnly Property ConcurrentsCourse() As String
            Get
                Return ResourceManager.GetString("ConcurrentsCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Network connection.
        '''</summary>
        Friend Shared ReadOnly Property ConnexionReseau() As String
            Get
                Return ResourceManager.GetString("ConnexionReseau", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Automatic copy.
        '''</summary>
        Friend Shared ReadOnly Property CopieAutomatique() As String
            Get
                Return ResourceManager.GetString("CopieAutomatique", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Copy.
        '''</summary>
        Friend Shared ReadOnly Property Copier() As String
            Get
                Return ResourceManager.GetString("Copier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Copy with the passings.
        '''</summary>
        Friend Shared ReadOnly Property CopierAvecPassages() As String
            Get
                Return ResourceManager.GetString("CopierAvecPassages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Copy the competitors.
        '''</summary>
        Friend Shared ReadOnly Property CopierConcurrents() As String
            Get
                Return ResourceManager.GetString("CopierConcurrents", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Copy to clipboard.
        '''</summary>
        Friend Shared ReadOnly Property CopierPressePapier() As String
            Get
                Return ResourceManager.GetString("CopierPressePapier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Category colour.
        '''</summary>
        Friend Shared ReadOnly Property CouleurCategorie() As String
            Get
                Return ResourceManager.GetString("CouleurCategorie", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Default colour.
        '''</summary>
        Friend Shared ReadOnly Property CouleurDefaut() As String
            Get
                Return ResourceManager.GetString("CouleurDefaut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Grid header background.
        '''</summary>
        Friend Shared ReadOnly Property CouleurEnteteGrille() As String
            Get
                Return ResourceManager.GetString("CouleurEnteteGrille", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Grid line colour.
        '''</summary>
        Friend Shared ReadOnly Property CouleurGrille() As String
            Get
                Return ResourceManager.GetString("CouleurGrille", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Odd row background.
        '''</summary>
        Friend Shared ReadOnly Property CouleurLigneImpaireGrille() As String
            Get
                Return ResourceManager.GetString("CouleurLigneImpaireGrille", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Even row background.
        '''</summary>
        Friend Shared ReadOnly Property CouleurLignePaireGrille() As String
            Get
                Return ResourceManager.GetString("CouleurLignePaireGrille", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Bottom panel background.
        '''</summary>
        Friend Shared ReadOnly Property CouleurPanneauBas() As String
            Get
                Return ResourceManager.GetString("CouleurPanneauBas", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Top panel background.
        '''</summary>
        Friend Shared ReadOnly Property CouleurPanneauHaut() As String
            Get
                Return ResourceManager.GetString("CouleurPanneauHaut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Colours.
        '''</summary>
        Friend Shared ReadOnly Property Couleurs() As String
            Get
                Return ResourceManager.GetString("Couleurs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Race.
        '''</summary>
        Friend Shared ReadOnly Property Course() As String
            Get
                Return ResourceManager.GetString("Course", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Tie-break race.
        '''</summary>
        Friend Shared ReadOnly Property CourseDepartage() As String
            Get
                Return ResourceManager.GetString("CourseDepartage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Race being timed.
        '''</summary>
        Friend Shared ReadOnly Property CourseEnCours() As String
            Get
                Return ResourceManager.GetString("CourseEnCours", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Destination races.
        '''</summary>
        Friend Shared ReadOnly Property CoursesDestinations() As String
            Get
                Return ResourceManager.GetString("CoursesDestinations", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Merged races.
        '''</summary>
        Friend Shared ReadOnly Property CoursesFusionnees() As String
            Get
                Return ResourceManager.GetString("CoursesFusionnees", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Source races.
        '''</summary>
        Friend Shared ReadOnly Property CoursesSources() As String
            Get
                Return ResourceManager.GetString("CoursesSources", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Select the next race.
        '''</summary>
        Friend Shared ReadOnly Property CourseSuivante() As String
            Get
                Return ResourceManager.GetString("CourseSuivante", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Create.
        '''</summary>
        Friend Shared ReadOnly Property Creer() As String
            Get
                Return ResourceManager.GetString("Creer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Ascending.
        '''</summary>
        Friend Shared ReadOnly Property Croissant() As String
            Get
                Return ResourceManager.GetString("Croissant", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Cycling.
        '''</summary>
        Friend Shared ReadOnly Property Cyclisme() As String
            Get
                Return ResourceManager.GetString("Cyclisme", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Race date.
        '''</summary>
        Friend Shared ReadOnly Property DateCourse() As String
            Get
                Return ResourceManager.GetString("DateCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Start date.
        '''</summary>
        Friend Shared ReadOnly Property DateDebut() As String
            Get
                Return ResourceManager.GetString("DateDebut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Event date.
        '''</summary>
        Friend Shared ReadOnly Property DateEvenement() As String
            Get
                Return ResourceManager.GetString("DateEvenement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à End date.
        '''</summary>
        Friend Shared ReadOnly Property DateFin() As String
            Get
                Return ResourceManager.GetString("DateFin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Decoder.
        '''</summary>
        Friend Shared ReadOnly Property Decodeur() As String
            Get
                Return ResourceManager.GetString("Decodeur", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Time control decoders.
        '''</summary>
        Friend Shared ReadOnly Property DecodeurCH() As String
            Get
                Return ResourceManager.GetString("DecodeurCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Custom countdown.
        '''</summary>
        Friend Shared ReadOnly Property DecomptePerso() As String
            Get
                Return ResourceManager.GetString("DecomptePerso", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Custom countdown of the pit opening.
        '''</summary>
        Friend Shared ReadOnly Property DecomptePersoStands() As String
            Get
                Return ResourceManager.GetString("DecomptePersoStands", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Descending.
        '''</summary>
        Friend Shared ReadOnly Property Decroissant() As String
            Get
                Return ResourceManager.GetString("Decroissant", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Minimum gap between two photocell passings.
        '''</summary>
        Friend Shared ReadOnly Property DeltaPassageCellule() As String
            Get
                Return ResourceManager.GetString("DeltaPassageCellule", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Start.
        '''</summary>
        Friend Shared ReadOnly Property Demarrer() As String
            Get
                Return ResourceManager.GetString("Demarrer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Start the race on receiving the channel.
        '''</summary>
        Friend Shared ReadOnly Property DemarrerCourseReceptionCanal() As String
            Get
                Return ResourceManager.GetString("DemarrerCourseReceptionCanal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Tie-break.
        '''</summary>
        Friend Shared ReadOnly Property Departage() As String
            Get
                Return ResourceManager.GetString("Departage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Position in the tie-break race.
        '''</summary>
        Friend Shared ReadOnly Property DepartageCourse() As String
            Get
                Return ResourceManager.GetString("DepartageCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Position in the last round.
        '''</summary>
        Friend Shared ReadOnly Property DepartageDerniereManche() As String
            Get
                Return ResourceManager.GetString("DepartageDerniereManche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Best results.
        '''</summary>
        Friend Shared ReadOnly Property DepartageMeilleurs() As String
            Get
                Return ResourceManager.GetString("DepartageMeilleurs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Best results, then last round.
        '''</summary>
        Friend Shared ReadOnly Property DepartageMeilleursDerniere() As String
            Get
                Return ResourceManager.GetString("DepartageMeilleursDerniere", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Best results, then first round.
        '''</summary>
        Friend Shared ReadOnly Property DepartageMeilleursPremiere() As String
            Get
                Return ResourceManager.GetString("DepartageMeilleursPremiere", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Best positive results.
        '''</summary>
        Friend Shared ReadOnly Property DepartagePositifs() As String
            Get
                Return ResourceManager.GetString("DepartagePositifs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Best positive results, then last round.
        '''</summary>
        Friend Shared ReadOnly Property DepartagePositifsDerniere() As String
            Get
                Return ResourceManager.GetString("DepartagePositifsDerniere", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Best positive results, then first round.
        '''</summary>
        Friend Shared ReadOnly Property DepartagePositifsPremiere() As String
            Get
                Return ResourceManager.GetString("DepartagePositifsPremiere", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Position in the first round.
        '''</summary>
        Friend Shared ReadOnly Property DepartagePremiereManche() As String
            Get
                Return ResourceManager.GetString("DepartagePremiereManche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Staggered start (time from the start of each competitor).
        '''</summary>
        Friend Shared ReadOnly Property DepartDecale() As String
            Get
                Return ResourceManager.GetString("DepartDecale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Start on the full minute.
        '''</summary>
        Friend Shared ReadOnly Property DepartMinutePleine() As String
            Get
                Return ResourceManager.GetString("DepartMinutePleine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Last character.
        '''</summary>
        Friend Shared ReadOnly Property DernierCaractere() As String
            Get
                Return ResourceManager.GetString("DernierCaractere", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Move down.
        '''</summary>
        Friend Shared ReadOnly Property Descendre() As String
            Get
                Return ResourceManager.GetString("Descendre", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Folder description.
        '''</summary>
        Friend Shared ReadOnly Property DescriptionDossier() As String
            Get
                Return ResourceManager.GetString("DescriptionDossier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Discipline.
        '''</summary>
        Friend Shared ReadOnly Property Discipline() As String
            Get
                Return ResourceManager.GetString("Discipline", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Distance.
        '''</summary>
        Friend Shared ReadOnly Property Distance() As String
            Get
                Return ResourceManager.GetString("Distance", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Tenth.
        '''</summary>
        Friend Shared ReadOnly Property Dixieme() As String
            Get
                Return ResourceManager.GetString("Dixieme", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Chequered flag.
        '''</summary>
        Friend Shared ReadOnly Property DrapeauDamier() As String
            Get
                Return ResourceManager.GetString("DrapeauDamier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Yellow flag.
        '''</summary>
        Friend Shared ReadOnly Property DrapeauJaune() As String
            Get
                Return ResourceManager.GetString("DrapeauJaune", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Red flag.
        '''</summary>
        Friend Shared ReadOnly Property DrapeauRouge() As String
            Get
                Return ResourceManager.GetString("DrapeauRouge", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Green flag.
        '''</summary>
        Friend Shared ReadOnly Property DrapeauVert() As String
            Get
                Return ResourceManager.GetString("DrapeauVert", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Right.
        '''</summary>
        Friend Shared ReadOnly Property Droite() As String
            Get
                Return ResourceManager.GetString("Droite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Display time (s).
        '''</summary>
        Friend Shared ReadOnly Property DureeAffichage() As String
            Get
                Return ResourceManager.GetString("DureeAffichage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Running time display duration.
        '''</summary>
        Friend Shared ReadOnly Property DureeAffichageTempsTournant() As String
            Get
                Return ResourceManager.GetString("DureeAffichageTempsTournant", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Gap.
        '''</summary>
        Friend Shared ReadOnly Property Ecart() As String
            Get
                Return ResourceManager.GetString("Ecart", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Max. gap (in s) with the previous competitor to give the same time.
        '''</summary>
        Friend Shared ReadOnly Property EcartMaxPeloton() As String
            Get
                Return ResourceManager.GetString("EcartMaxPeloton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Gaps to the first.
        '''</summary>
        Friend Shared ReadOnly Property EcartsPremier() As String
            Get
                Return ResourceManager.GetString("EcartsPremier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Overwrite template.
        '''</summary>
        Friend Shared ReadOnly Property EcraserModele() As String
            Get
                Return ResourceManager.GetString("EcraserModele", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Write the standings to a text file.
        '''</summary>
        Friend Shared ReadOnly Property EcrireClassementFichierTexte() As String
            Get
                Return ResourceManager.GetString("EcrireClassementFichierTexte", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Clear split times at each new lap.
        '''</summary>
        Friend Shared ReadOnly Property EffacerInterPassageTour() As String
            Get
                Return ResourceManager.GetString("EffacerInterPassageTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à in.
        '''</summary>
        Friend Shared ReadOnly Property En() As String
            Get
                Return ResourceManager.GetString("En", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Save.
        '''</summary>
        Friend Shared ReadOnly Property Enregistrer() As String
            Get
                Return ResourceManager.GetString("Enregistrer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Save the change in the database.
        '''</summary>
        Friend Shared ReadOnly Property EnregistrerChangementDatabase() As String
            Get
                Return ResourceManager.GetString("EnregistrerChangementDatabase", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Save the change in the folder.
        '''</summary>
        Friend Shared ReadOnly Property EnregistrerChangementDossier() As String
            Get
                Return ResourceManager.GetString("EnregistrerChangementDossier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Save template.
        '''</summary>
        Friend Shared ReadOnly Property EnregistrerModele() As String
            Get
                Return ResourceManager.GetString("EnregistrerModele", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Record the passings under the minimum time.
        '''</summary>
        Friend Shared ReadOnly Property EnregistrerTpsMin() As String
            Get
                Return ResourceManager.GetString("EnregistrerTpsMin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Column header.
        '''</summary>
        Friend Shared ReadOnly Property EnteteColonne() As String
            Get
                Return ResourceManager.GetString("EnteteColonne", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Pit in.
        '''</summary>
        Friend Shared ReadOnly Property EntreeStand() As String
            Get
                Return ResourceManager.GetString("EntreeStand", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Send the PC time to the decoders.
        '''</summary>
        Friend Shared ReadOnly Property EnvoiHeurePC() As String
            Get
                Return ResourceManager.GetString("EnvoiHeurePC", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Network event.
        '''</summary>
        Friend Shared ReadOnly Property EpreuveReseau() As String
            Get
                Return ResourceManager.GetString("EpreuveReseau", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Events.
        '''</summary>
        Friend Shared ReadOnly Property Epreuves() As String
            Get
                Return ResourceManager.GetString("Epreuves", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Vertical spacing.
        '''</summary>
        Friend Shared ReadOnly Property EspacementVertical() As String
            Get
                Return ResourceManager.GetString("EspacementVertical", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Spanish.
        '''</summary>
        Friend Shared ReadOnly Property Espagnol() As String
            Get
                Return ResourceManager.GetString("Espagnol", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Recent events.
        '''</summary>
        Friend Shared ReadOnly Property EvenementRecent() As String
            Get
                Return ResourceManager.GetString("EvenementRecent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Run.
        '''</summary>
        Friend Shared ReadOnly Property Executer() As String
            Get
                Return ResourceManager.GetString("Executer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Race requirement.
        '''</summary>
        Friend Shared ReadOnly Property ExigenceCourse() As String
            Get
                Return ResourceManager.GetString("ExigenceCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Requirements.
        '''</summary>
        Friend Shared ReadOnly Property Exigences() As String
            Get
                Return ResourceManager.GetString("Exigences", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Requirement on the race.
        '''</summary>
        Friend Shared ReadOnly Property ExigenceSurCourse() As String
            Get
                Return ResourceManager.GetString("ExigenceSurCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Export.
        '''</summary>
        Friend Shared ReadOnly Property Exporter() As String
            Get
                Return ResourceManager.GetString("Exporter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Export the competitors.
        '''</summary>
        Friend Shared ReadOnly Property ExporterConcurrents() As String
            Get
                Return ResourceManager.GetString("ExporterConcurrents", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Export the race.
        '''</summary>
        Friend Shared ReadOnly Property ExporterCourse() As String
            Get
                Return ResourceManager.GetString("ExporterCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Export the race to the FTP server.
        '''</summary>
        Friend Shared ReadOnly Property ExporterCourseFTP() As String
            Get
                Return ResourceManager.GetString("ExporterCourseFTP", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Export the event.
        '''</summary>
        Friend Shared ReadOnly Property ExporterEvenement() As String
            Get
                Return ResourceManager.GetString("ExporterEvenement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Export the passings.
        '''</summary>
        Friend Shared ReadOnly Property ExporterPassages() As String
            Get
                Return ResourceManager.GetString("ExporterPassages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Export the results to the FFM.
        '''</summary>
        Friend Shared ReadOnly Property ExporterResultatsFFM() As String
            Get
                Return ResourceManager.GetString("ExporterResultatsFFM", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Export of the sport letter.
        '''</summary>
        Friend Shared ReadOnly Property ExportLettreSport() As String
            Get
                Return ResourceManager.GetString("ExportLettreSport", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Export of the results.
        '''</summary>
        Friend Shared ReadOnly Property ExportResultats() As String
            Get
                Return ResourceManager.GetString("ExportResultats", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à XML export.
        '''</summary>
        Friend Shared ReadOnly Property ExportXML() As String
            Get
                Return ResourceManager.GetString("ExportXML", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Zoom factor.
        '''</summary>
        Friend Shared ReadOnly Property FacteurZoom() As String
            Get
                Return ResourceManager.GetString("FacteurZoom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Close.
        '''</summary>
        Friend Shared ReadOnly Property Fermer() As String
            Get
                Return ResourceManager.GetString("Fermer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à File.
        '''</summary>
        Friend Shared ReadOnly Property Fichier() As String
            Get
                Return ResourceManager.GetString("Fichier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à FTP file.
        '''</summary>
        Friend Shared ReadOnly Property FichierFTP() As String
            Get
                Return ResourceManager.GetString("FichierFTP", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Page file.
        '''</summary>
        Friend Shared ReadOnly Property FichierPage() As String
            Get
                Return ResourceManager.GetString("FichierPage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Files.
        '''</summary>
        Friend Shared ReadOnly Property Fichiers() As String
            Get
                Return ResourceManager.GetString("Fichiers", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Image files.
        '''</summary>
        Friend Shared ReadOnly Property FichiersImage() As String
            Get
                Return ResourceManager.GetString("FichiersImage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Text files.
        '''</summary>
        Friend Shared ReadOnly Property FichierTexte() As String
            Get
                Return ResourceManager.GetString("FichierTexte", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Filter competitors.
        '''</summary>
        Friend Shared ReadOnly Property FiltreConcurrent() As String
            Get
                Return ResourceManager.GetString("FiltreConcurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Transponder level ranges.
        '''</summary>
        Friend Shared ReadOnly Property FourchettesNiveaux() As String
            Get
                Return ResourceManager.GetString("FourchettesNiveaux", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à French.
        '''</summary>
        Friend Shared ReadOnly Property Francais() As String
            Get
                Return ResourceManager.GetString("Francais", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Refresh every (s).
        '''</summary>
        Friend Shared ReadOnly Property FrequenceActualisation() As String
            Get
                Return ResourceManager.GetString("FrequenceActualisation", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Send the standings every (s).
        '''</summary>
        Friend Shared ReadOnly Property FrequenceEnvoi() As String
            Get
                Return ResourceManager.GetString("FrequenceEnvoi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Fuchsia.
        '''</summary>
        Friend Shared ReadOnly Property Fuchsia() As String
            Get
                Return ResourceManager.GetString("Fuchsia", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Merge.
        '''</summary>
        Friend Shared ReadOnly Property Fusion() As String
            Get
                Return ResourceManager.GetString("Fusion", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings by second best lap.
        '''</summary>
        Friend Shared ReadOnly Property Fusion2eMeilTour() As String
            Get
                Return ResourceManager.GetString("Fusion2eMeilTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings by third best lap.
        '''</summary>
        Friend Shared ReadOnly Property Fusion3eMeilTour() As String
            Get
                Return ResourceManager.GetString("Fusion3eMeilTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Merge by distance.
        '''</summary>
        Friend Shared ReadOnly Property FusionDistance() As String
            Get
                Return ResourceManager.GetString("FusionDistance", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Merge by best lap.
        '''</summary>
        Friend Shared ReadOnly Property FusionMeilTour() As String
            Get
                Return ResourceManager.GetString("FusionMeilTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Merge by average of the 3 best laps.
        '''</summary>
        Friend Shared ReadOnly Property FusionMeilTour3() As String
            Get
                Return ResourceManager.GetString("FusionMeilTour3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Merge by points.
        '''</summary>
        Friend Shared ReadOnly Property FusionPoint() As String
            Get
                Return ResourceManager.GetString("FusionPoint", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Merge by points (most points first).
        '''</summary>
        Friend Shared ReadOnly Property FusionPointsMax() As String
            Get
                Return ResourceManager.GetString("FusionPointsMax", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Merge by points (fewest points first).
        '''</summary>
        Friend Shared ReadOnly Property FusionPointsMin() As String
            Get
                Return ResourceManager.GetString("FusionPointsMin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Merge by laps and time.
        '''</summary>
        Friend Shared ReadOnly Property FusionTourTemps() As String
            Get
                Return ResourceManager.GetString("FusionTourTemps", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Left.
        '''</summary>
        Friend Shared ReadOnly Property Gauche() As String
            Get
                Return ResourceManager.GetString("Gauche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à General.
        '''</summary>
        Friend Shared ReadOnly Property General() As String
            Get
                Return ResourceManager.GetString("General", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Generate.
        '''</summary>
        Friend Shared ReadOnly Property Generer() As String
            Get
                Return ResourceManager.GetString("Generer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Generate the special stage times from the TC passings.
        '''</summary>
        Friend Shared ReadOnly Property GenererSpecialCH() As String
            Get
                Return ResourceManager.GetString("GenererSpecialCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Generate a single image.
        '''</summary>
        Friend Shared ReadOnly Property GenererUneSeuleImage() As String
            Get
                Return ResourceManager.GetString("GenererUneSeuleImage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Management.
        '''</summary>
        Friend Shared ReadOnly Property Gestion() As String
            Get
                Return ResourceManager.GetString("Gestion", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Intermediate loops.
        '''</summary>
        Friend Shared ReadOnly Property GestionBoucleInter() As String
            Get
                Return ResourceManager.GetString("GestionBoucleInter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Bold.
        '''</summary>
        Friend Shared ReadOnly Property Gras() As String
            Get
                Return ResourceManager.GetString("Gras", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Grid.
        '''</summary>
        Friend Shared ReadOnly Property Grille() As String
            Get
                Return ResourceManager.GetString("Grille", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Staggered grid.
        '''</summary>
        Friend Shared ReadOnly Property GrilleDecalee() As String
            Get
                Return ResourceManager.GetString("GrilleDecalee", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Starting grid.
        '''</summary>
        Friend Shared ReadOnly Property GrilleDepart() As String
            Get
                Return ResourceManager.GetString("GrilleDepart", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Grey.
        '''</summary>
        Friend Shared ReadOnly Property Gris() As String
            Get
                Return ResourceManager.GetString("Gris", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Group.
        '''</summary>
        Friend Shared ReadOnly Property Groupe() As String
            Get
                Return ResourceManager.GetString("Groupe", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à top.
        '''</summary>
        Friend Shared ReadOnly Property Haut() As String
            Get
                Return ResourceManager.GetString("Haut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Maximum height.
        '''</summary>
        Friend Shared ReadOnly Property HauteurMaximum() As String
            Get
                Return ResourceManager.GetString("HauteurMaximum", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Grid time.
        '''</summary>
        Friend Shared ReadOnly Property HeureGrille() As String
            Get
                Return ResourceManager.GetString("HeureGrille", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Ideal time.
        '''</summary>
        Friend Shared ReadOnly Property HeureIdeale() As String
            Get
                Return ResourceManager.GetString("HeureIdeale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Time of day.
        '''</summary>
        Friend Shared ReadOnly Property HeureJour() As String
            Get
                Return ResourceManager.GetString("HeureJour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Time of the best lap.
        '''</summary>
        Friend Shared ReadOnly Property HeureMeilleurTour() As String
            Get
                Return ResourceManager.GetString("HeureMeilleurTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Actual time.
        '''</summary>
        Friend Shared ReadOnly Property HeureReelle() As String
            Get
                Return ResourceManager.GetString("HeureReelle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Target time.
        '''</summary>
        Friend Shared ReadOnly Property HeureTheorique() As String
            Get
                Return ResourceManager.GetString("HeureTheorique", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Action history.
        '''</summary>
        Friend Shared ReadOnly Property HistoriqueActions() As String
            Get
                Return ResourceManager.GetString("HistoriqueActions", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Message history.
        '''</summary>
        Friend Shared ReadOnly Property HistoriqueMessagesTV() As String
            Get
                Return ResourceManager.GetString("HistoriqueMessagesTV", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Passing history.
        '''</summary>
        Friend Shared ReadOnly Property HistoriquePassages() As String
            Get
                Return ResourceManager.GetString("HistoriquePassages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Yellow flag watch history.
        '''</summary>
        Friend Shared ReadOnly Property HistoriqueSurveillanceDrapeauJaune() As String
            Get
                Return ResourceManager.GetString("HistoriqueSurveillanceDrapeauJaune", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Start time.
        '''</summary>
        Friend Shared ReadOnly Property HoraireDepart() As String
            Get
                Return ResourceManager.GetString("HoraireDepart", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Host.
        '''</summary>
        Friend Shared ReadOnly Property Hote() As String
            Get
                Return ResourceManager.GetString("Hote", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Id.
        '''</summary>
        Friend Shared ReadOnly Property Id() As String
            Get
                Return ResourceManager.GetString("Id", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Identify competitor.
        '''</summary>
        Friend Shared ReadOnly Property IdentifierConcurrent() As String
            Get
                Return ResourceManager.GetString("IdentifierConcurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Start times from the first passings.
        '''</summary>
        Friend Shared ReadOnly Property IdentifierHorairesDepart() As String
            Get
                Return ResourceManager.GetString("IdentifierHorairesDepart", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Image.
        '''</summary>
        Friend Shared ReadOnly Property Image() As String
            Get
                Return ResourceManager.GetString("Image", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Header image (address).
        '''</summary>
        Friend Shared ReadOnly Property ImageEntete() As String
            Get
                Return ResourceManager.GetString("ImageEntete", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Custom image.
        '''</summary>
        Friend Shared ReadOnly Property ImagePerso() As String
            Get
                Return ResourceManager.GetString("ImagePerso", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Footer image.
        '''</summary>
        Friend Shared ReadOnly Property ImagePiedPage() As String
            Get
                Return ResourceManager.GetString("ImagePiedPage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Images.
        '''</summary>
        Friend Shared ReadOnly Property Images() As String
            Get
                Return ResourceManager.GetString("Images", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Import of the licence holders database.
        '''</summary>
        Friend Shared ReadOnly Property ImportBaseLicencies() As String
            Get
                Return ResourceManager.GetString("ImportBaseLicencies", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Import.
        '''</summary>
        Friend Shared ReadOnly Property Importer() As String
            Get
                Return ResourceManager.GetString("Importer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Import the FFM licence holders database.
        '''</summary>
        Friend Shared ReadOnly Property ImporterBaseFFM() As String
            Get
                Return ResourceManager.GetString("ImporterBaseFFM", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Import competitors.
        '''</summary>
        Friend Shared ReadOnly Property ImporterConcurrents() As String
            Get
                Return ResourceManager.GetString("ImporterConcurrents", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Import a race.
        '''</summary>
        Friend Shared ReadOnly Property ImporterCourse() As String
            Get
                Return ResourceManager.GetString("ImporterCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Import an FFM entry list.
        '''</summary>
        Friend Shared ReadOnly Property ImporterEngagesFFM() As String
            Get
                Return ResourceManager.GetString("ImporterEngagesFFM", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Import an event.
        '''</summary>
        Friend Shared ReadOnly Property ImporterEvenement() As String
            Get
                Return ResourceManager.GetString("ImporterEvenement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Import of the entry list.
        '''</summary>
        Friend Shared ReadOnly Property ImportListeEngages() As String
            Get
                Return ResourceManager.GetString("ImportListeEngages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Import time control passings.
        '''</summary>
        Friend Shared ReadOnly Property ImportPassageCH() As String
            Get
                Return ResourceManager.GetString("ImportPassageCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Print.
        '''</summary>
        Friend Shared ReadOnly Property Imprimer() As String
            Get
                Return ResourceManager.GetString("Imprimer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Quick print of the standings.
        '''</summary>
        Friend Shared ReadOnly Property ImprimerClassementRapide() As String
            Get
                Return ResourceManager.GetString("ImprimerClassementRapide", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Print lap by lap.
        '''</summary>
        Friend Shared ReadOnly Property ImprimerTourParTour() As String
            Get
                Return ResourceManager.GetString("ImprimerTourParTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Each intermediate loop is the section between a start loop and an arrival loop..
        '''</summary>
        Friend Shared ReadOnly Property InfoBoucleIntermediaire() As String
            Get
                Return ResourceManager.GetString("InfoBoucleIntermediaire", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Timing decoders in use.
        '''</summary>
        Friend Shared ReadOnly Property InfoDecodeur() As String
            Get
                Return ResourceManager.GetString("InfoDecodeur", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à The requirements and the points are calculated when the race is finished.
        '''</summary>
        Friend Shared ReadOnly Property InfoExigencesPoints() As String
            Get
                Return ResourceManager.GetString("InfoExigencesPoints", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Empty: the competitor gets the points of his position..
        '''</summary>
        Friend Shared ReadOnly Property InfoPointsStatut() As String
            Get
                Return ResourceManager.GetString("InfoPointsStatut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à General information.
        '''</summary>
        Friend Shared ReadOnly Property InformationGenerale() As String
            Get
                Return ResourceManager.GetString("InformationGenerale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Transponder read and transponder to use.
        '''</summary>
        Friend Shared ReadOnly Property InfoTableCorrespondanceTR() As String
            Get
                Return ResourceManager.GetString("InfoTableCorrespondanceTR", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Each transponder read is replaced by the transponder of the second column..
        '''</summary>
        Friend Shared ReadOnly Property InfoTableTR() As String
            Get
                Return ResourceManager.GetString("InfoTableTR", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Beyond it, the competitor is no longer tracked.
        '''</summary>
        Friend Shared ReadOnly Property InfoTpsMaxSuivi() As String
            Get
                Return ResourceManager.GetString("InfoTpsMaxSuivi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Insert flag.
        '''</summary>
        Friend Shared ReadOnly Property InsererDrapeau() As String
            Get
                Return ResourceManager.GetString("InsererDrapeau", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Add a line space between the competitors.
        '''</summary>
        Friend Shared ReadOnly Property Interligne() As String
            Get
                Return ResourceManager.GetString("Interligne", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Title.
        '''</summary>
        Friend Shared ReadOnly Property Intitule() As String
            Get
                Return ResourceManager.GetString("Intitule", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Field titles.
        '''</summary>
        Friend Shared ReadOnly Property IntitulesChamps() As String
            Get
                Return ResourceManager.GetString("IntitulesChamps", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Italic.
        '''</summary>
        Friend Shared ReadOnly Property Italique() As String
            Get
                Return ResourceManager.GetString("Italique", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Japanese.
        '''</summary>
        Friend Shared ReadOnly Property Japonais() As String
            Get
                Return ResourceManager.GetString("Japonais", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Yellow.
        '''</summary>
        Friend Shared ReadOnly Property Jaune() As String
            Get
                Return ResourceManager.GetString("Jaune", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Language.
        '''</summary>
        Friend Shared ReadOnly Property Langue() As String
            Get
                Return ResourceManager.GetString("Langue", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Languages.
        '''</summary>
        Friend Shared ReadOnly Property Langues() As String
            Get
                Return ResourceManager.GetString("Langues", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lap chart.
        '''</summary>
        Friend Shared ReadOnly Property LapChart() As String
            Get
                Return ResourceManager.GetString("LapChart", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Width.
        '''</summary>
        Friend Shared ReadOnly Property Largeur() As String
            Get
                Return ResourceManager.GetString("Largeur", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Track width.
        '''</summary>
        Friend Shared ReadOnly Property LargeurCircuit() As String
            Get
                Return ResourceManager.GetString("LargeurCircuit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Maximum custom image width.
        '''</summary>
        Friend Shared ReadOnly Property LargeurMaxImagePerso() As String
            Get
                Return ResourceManager.GetString("LargeurMaxImagePerso", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Maximum width.
        '''</summary>
        Friend Shared ReadOnly Property LargeurMaximum() As String
            Get
                Return ResourceManager.GetString("LargeurMaximum", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Message width.
        '''</summary>
        Friend Shared ReadOnly Property LargeurMessages() As String
            Get
                Return ResourceManager.GetString("LargeurMessages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à read-only.
        '''</summary>
        Friend Shared ReadOnly Property LectureSeule() As String
            Get
                Return ResourceManager.GetString("LectureSeule", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Header image link.
        '''</summary>
        Friend Shared ReadOnly Property LienImageEntete() As String
            Get
                Return ResourceManager.GetString("LienImageEntete", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Footer image link.
        '''</summary>
        Friend Shared ReadOnly Property LienImagePiedPage() As String
            Get
                Return ResourceManager.GetString("LienImagePiedPage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Line.
        '''</summary>
        Friend Shared ReadOnly Property Ligne() As String
            Get
                Return ResourceManager.GetString("Ligne", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Odd row.
        '''</summary>
        Friend Shared ReadOnly Property LigneImpaire() As String
            Get
                Return ResourceManager.GetString("LigneImpaire", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Even row.
        '''</summary>
        Friend Shared ReadOnly Property LignePaire() As String
            Get
                Return ResourceManager.GetString("LignePaire", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lime.
        '''</summary>
        Friend Shared ReadOnly Property Lime() As String
            Get
                Return ResourceManager.GetString("Lime", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Time controls.
        '''</summary>
        Friend Shared ReadOnly Property ListeCH() As String
            Get
                Return ResourceManager.GetString("ListeCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Competitor list.
        '''</summary>
        Friend Shared ReadOnly Property ListeConcurrent() As String
            Get
                Return ResourceManager.GetString("ListeConcurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Entry list.
        '''</summary>
        Friend Shared ReadOnly Property ListeEngager() As String
            Get
                Return ResourceManager.GetString("ListeEngager", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Templates.
        '''</summary>
        Friend Shared ReadOnly Property ListeModele() As String
            Get
                Return ResourceManager.GetString("ListeModele", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Passings.
        '''</summary>
        Friend Shared ReadOnly Property ListePassages() As String
            Get
                Return ResourceManager.GetString("ListePassages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Elite timing software.
        '''</summary>
        Friend Shared ReadOnly Property LogicielElite() As String
            Get
                Return ResourceManager.GetString("LogicielElite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Length.
        '''</summary>
        Friend Shared ReadOnly Property Longueur() As String
            Get
                Return ResourceManager.GetString("Longueur", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Brightness.
        '''</summary>
        Friend Shared ReadOnly Property Luminosite() As String
            Get
                Return ResourceManager.GetString("Luminosite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Round.
        '''</summary>
        Friend Shared ReadOnly Property Manche() As String
            Get
                Return ResourceManager.GetString("Manche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Manual.
        '''</summary>
        Friend Shared ReadOnly Property Manuel() As String
            Get
                Return ResourceManager.GetString("Manuel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Manual.
        '''</summary>
        Friend Shared ReadOnly Property Manuelle() As String
            Get
                Return ResourceManager.GetString("Manuelle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Margins.
        '''</summary>
        Friend Shared ReadOnly Property Marges() As String
            Get
                Return ResourceManager.GetString("Marges", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Navy.
        '''</summary>
        Friend Shared ReadOnly Property Marine() As String
            Get
                Return ResourceManager.GetString("Marine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Hide competitor.
        '''</summary>
        Friend Shared ReadOnly Property MasquerConcurrent() As String
            Get
                Return ResourceManager.GetString("MasquerConcurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Hide unidentified competitors automatically.
        '''</summary>
        Friend Shared ReadOnly Property MasquerConcurrentNonIdentifie() As String
            Get
                Return ResourceManager.GetString("MasquerConcurrentNonIdentifie", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Hide competitors without passings.
        '''</summary>
        Friend Shared ReadOnly Property MasquerConcurrentSansPassage() As String
            Get
                Return ResourceManager.GetString("MasquerConcurrentSansPassage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Hide the hidden competitors.
        '''</summary>
        Friend Shared ReadOnly Property MasquerConcurrentsMasques() As String
            Get
                Return ResourceManager.GetString("MasquerConcurrentsMasques", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Hide the time of the competitors who have a status.
        '''</summary>
        Friend Shared ReadOnly Property MasquerTempsConcurrentStatut() As String
            Get
                Return ResourceManager.GetString("MasquerTempsConcurrentStatut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Best result.
        '''</summary>
        Friend Shared ReadOnly Property MeilleurResultat() As String
            Get
                Return ResourceManager.GetString("MeilleurResultat", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Overall best time.
        '''</summary>
        Friend Shared ReadOnly Property MeilleurTempsGlobal() As String
            Get
                Return ResourceManager.GetString("MeilleurTempsGlobal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Personal best time.
        '''</summary>
        Friend Shared ReadOnly Property MeilleurTempsPersonnel() As String
            Get
                Return ResourceManager.GetString("MeilleurTempsPersonnel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Best lap.
        '''</summary>
        Friend Shared ReadOnly Property MeilleurTour() As String
            Get
                Return ResourceManager.GetString("MeilleurTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Centre message.
        '''</summary>
        Friend Shared ReadOnly Property MessageCentre() As String
            Get
                Return ResourceManager.GetString("MessageCentre", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Messages.
        '''</summary>
        Friend Shared ReadOnly Property Messages() As String
            Get
                Return ResourceManager.GetString("Messages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Messages in slave mode.
        '''</summary>
        Friend Shared ReadOnly Property MessagesModeEsclave() As String
            Get
                Return ResourceManager.GetString("MessagesModeEsclave", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Message on the TVs.
        '''</summary>
        Friend Shared ReadOnly Property MessageTV() As String
            Get
                Return ResourceManager.GetString("MessageTV", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Weather.
        '''</summary>
        Friend Shared ReadOnly Property Meteo() As String
            Get
                Return ResourceManager.GetString("Meteo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Excellent.
        '''</summary>
        Friend Shared ReadOnly Property MeteoExcellente() As String
            Get
                Return ResourceManager.GetString("MeteoExcellente", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Wet.
        '''</summary>
        Friend Shared ReadOnly Property MeteoHumide() As String
            Get
                Return ResourceManager.GetString("MeteoHumide", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Dry.
        '''</summary>
        Friend Shared ReadOnly Property MeteoSeche() As String
            Get
                Return ResourceManager.GetString("MeteoSeche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Calculation method.
        '''</summary>
        Friend Shared ReadOnly Property MethodeCalcul() As String
            Get
                Return ResourceManager.GetString("MethodeCalcul", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Thousandth.
        '''</summary>
        Friend Shared ReadOnly Property Millieme() As String
            Get
                Return ResourceManager.GetString("Millieme", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Check for updates at start-up.
        '''</summary>
        Friend Shared ReadOnly Property MiseAJourAutomatique() As String
            Get
                Return ResourceManager.GetString("MiseAJourAutomatique", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Expert mode: the given code replaces the page header.
        '''</summary>
        Friend Shared ReadOnly Property ModeExpert() As String
            Get
                Return ResourceManager.GetString("ModeExpert", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Default template.
        '''</summary>
        Friend Shared ReadOnly Property ModeleParDefaut() As String
            Get
                Return ResourceManager.GetString("ModeleParDefaut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Templates.
        '''</summary>
        Friend Shared ReadOnly Property Modeles() As String
            Get
                Return ResourceManager.GetString("Modeles", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Use the passive mode.
        '''</summary>
        Friend Shared ReadOnly Property ModePassif() As String
            Get
                Return ResourceManager.GetString("ModePassif", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Changes.
        '''</summary>
        Friend Shared ReadOnly Property Modifications() As String
            Get
                Return ResourceManager.GetString("Modifications", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Edit.
        '''</summary>
        Friend Shared ReadOnly Property Modifier() As String
            Get
                Return ResourceManager.GetString("Modifier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Edit competitor.
        '''</summary>
        Friend Shared ReadOnly Property ModifierConcurrent() As String
            Get
                Return ResourceManager.GetString("ModifierConcurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Edit several competitors.
        '''</summary>
        Friend Shared ReadOnly Property ModifierConcurrentPlusieurs() As String
            Get
                Return ResourceManager.GetString("ModifierConcurrentPlusieurs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Edit race.
        '''</summary>
        Friend Shared ReadOnly Property ModifierCourse() As String
            Get
                Return ResourceManager.GetString("ModifierCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Edit folder.
        '''</summary>
        Friend Shared ReadOnly Property ModifierDossier() As String
            Get
                Return ResourceManager.GetString("ModifierDossier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Edit the field titles of the language.
        '''</summary>
        Friend Shared ReadOnly Property ModifierIntitulesChamps() As String
            Get
                Return ResourceManager.GetString("ModifierIntitulesChamps", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Edit a round.
        '''</summary>
        Friend Shared ReadOnly Property ModifierManche() As String
            Get
                Return ResourceManager.GetString("ModifierManche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Create or edit the points tables.
        '''</summary>
        Friend Shared ReadOnly Property ModifierTablesPoints() As String
            Get
                Return ResourceManager.GetString("ModifierTablesPoints", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à My new template.
        '''</summary>
        Friend Shared ReadOnly Property MonNouveauModele() As String
            Get
                Return ResourceManager.GetString("MonNouveauModele", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Move up.
        '''</summary>
        Friend Shared ReadOnly Property Monter() As String
            Get
                Return ResourceManager.GetString("Monter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Password.
        '''</summary>
        Friend Shared ReadOnly Property MotDePasse() As String
            Get
                Return ResourceManager.GetString("MotDePasse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à continued.
        '''</summary>
        Friend Shared ReadOnly Property MotSuite() As String
            Get
                Return ResourceManager.GetString("MotSuite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Average.
        '''</summary>
        Friend Shared ReadOnly Property Moyenne() As String
            Get
                Return ResourceManager.GetString("Moyenne", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Average per driver.
        '''</summary>
        Friend Shared ReadOnly Property MoyenneParPilote() As String
            Get
                Return ResourceManager.GetString("MoyenneParPilote", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Do you really want to stop the time control decoders?.
        '''</summary>
        Friend Shared ReadOnly Property MsgArreterDecodeur1() As String
            Get
                Return ResourceManager.GetString("MsgArreterDecodeur1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Warning.
        '''</summary>
        Friend Shared ReadOnly Property MsgAttention() As String
            Get
                Return ResourceManager.GetString("MsgAttention", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Please enter a valid loop..
        '''</summary>
        Friend Shared ReadOnly Property MsgBoucleInvalide() As String
            Get
                Return ResourceManager.GetString("MsgBoucleInvalide", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à This channel is not available: no screen is connected for it..
        '''</summary>
        Friend Shared ReadOnly Property MsgCanalIndisponible() As String
            Get
                Return ResourceManager.GetString("MsgCanalIndisponible", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Number of extra screens available:.
        '''</summary>
        Friend Shared ReadOnly Property MsgCanalIndisponible2() As String
            Get
                Return ResourceManager.GetString("MsgCanalIndisponible2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Unable to connect to the FTP server.
        '''</summary>
        Friend Shared ReadOnly Property MsgConnexionFTPImpossible() As String
            Get
                Return ResourceManager.GetString("MsgConnexionFTPImpossible", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Connection to the FTP server succeeded..
        '''</summary>
        Friend Shared ReadOnly Property MsgConnexionFTPReussie() As String
            Get
                Return ResourceManager.GetString("MsgConnexionFTPReussie", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à The end date is before the start date.
        '''</summary>
        Friend Shared ReadOnly Property MsgDateFinAvantDebut() As String
            Get
                Return ResourceManager.GetString("MsgDateFinAvantDebut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à A template with this name already exists..
        '''</summary>
        Friend Shared ReadOnly Property MsgEcraserModele1() As String
            Get
                Return ResourceManager.GetString("MsgEcraserModele1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Do you want to overwrite it?.
        '''</summary>
        Friend Shared ReadOnly Property MsgEcraserModele2() As String
            Get
                Return ResourceManager.GetString("MsgEcraserModele2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Error.
        '''</summary>
        Friend Shared ReadOnly Property MsgErreur() As String
            Get
                Return ResourceManager.GetString("MsgErreur", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Give the FTP file and the lap number.
        '''</summary>
        Friend Shared ReadOnly Property MsgFichierFTPTour() As String
            Get
                Return ResourceManager.GetString("MsgFichierFTPTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à The file name is not in the expected format..
        '''</summary>
        Friend Shared ReadOnly Property MsgFormatFichierCH() As String
            Get
                Return ResourceManager.GetString("MsgFormatFichierCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à It must be CH followed by the time control number, for example CH103.txt..
        '''</summary>
        Friend Shared ReadOnly Property MsgFormatFichierCH2() As String
            Get
                Return ResourceManager.GetString("MsgFormatFichierCH2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à The special stage times have been generated..
        '''</summary>
        Friend Shared ReadOnly Property MsgGenererSpecialeCHTermine() As String
            Get
                Return ResourceManager.GetString("MsgGenererSpecialeCHTermine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à The time control passings have been imported..
        '''</summary>
        Friend Shared ReadOnly Property MsgImportCHTermine() As String
            Get
                Return ResourceManager.GetString("MsgImportCHTermine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Information.
        '''</summary>
        Friend Shared ReadOnly Property MsgInformation() As String
            Get
                Return ResourceManager.GetString("MsgInformation", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Please enter a valid number..
        '''</summary>
        Friend Shared ReadOnly Property MsgNombreInvalide() As String
            Get
                Return ResourceManager.GetString("MsgNombreInvalide", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Enter the name of the new template:.
        '''</summary>
        Friend Shared ReadOnly Property MsgNouveauModele() As String
            Get
                Return ResourceManager.GetString("MsgNouveauModele", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Unable to open the connection..
        '''</summary>
        Friend Shared ReadOnly Property MsgPortComErreur() As String
            Get
                Return ResourceManager.GetString("MsgPortComErreur", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à The decoder did not answer..
        '''</summary>
        Friend Shared ReadOnly Property MsgPortComNonTrouve() As String
            Get
                Return ResourceManager.GetString("MsgPortComNonTrouve", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à The decoder answered: the connection works..
        '''</summary>
        Friend Shared ReadOnly Property MsgPortComTrouve() As String
            Get
                Return ResourceManager.GetString("MsgPortComTrouve", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Question.
        '''</summary>
        Friend Shared ReadOnly Property MsgQuestion() As String
            Get
                Return ResourceManager.GetString("MsgQuestion", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Please select a competitor..
        '''</summary>
        Friend Shared ReadOnly Property MsgSelectionnerConcurrent() As String
            Get
                Return ResourceManager.GetString("MsgSelectionnerConcurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Do you want to delete the template.
        '''</summary>
        Friend Shared ReadOnly Property MsgSupprimerModele() As String
            Get
                Return ResourceManager.GetString("MsgSupprimerModele", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Do you really want to delete all the time control passings?.
        '''</summary>
        Friend Shared ReadOnly Property MsgSupprimerPassages() As String
            Get
                Return ResourceManager.GetString("MsgSupprimerPassages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à TCs to do.
        '''</summary>
        Friend Shared ReadOnly Property NbCHAFaire() As String
            Get
                Return ResourceManager.GetString("NbCHAFaire", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à TCs done.
        '''</summary>
        Friend Shared ReadOnly Property NbCHFait() As String
            Get
                Return ResourceManager.GetString("NbCHFait", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Number of rows.
        '''</summary>
        Friend Shared ReadOnly Property NbLignes() As String
            Get
                Return ResourceManager.GetString("NbLignes", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings rows.
        '''</summary>
        Friend Shared ReadOnly Property NbLignesClassement() As String
            Get
                Return ResourceManager.GetString("NbLignesClassement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Start list rows.
        '''</summary>
        Friend Shared ReadOnly Property NbLignesDepart() As String
            Get
                Return ResourceManager.GetString("NbLignesDepart", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Number of passings.
        '''</summary>
        Friend Shared ReadOnly Property NbPassages() As String
            Get
                Return ResourceManager.GetString("NbPassages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Mandatory results:.
        '''</summary>
        Friend Shared ReadOnly Property NbResultatObligatoire() As String
            Get
                Return ResourceManager.GetString("NbResultatObligatoire", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Stages to do.
        '''</summary>
        Friend Shared ReadOnly Property NbSpecialesAFaire() As String
            Get
                Return ResourceManager.GetString("NbSpecialesAFaire", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Stages done.
        '''</summary>
        Friend Shared ReadOnly Property NbSpecialesFaites() As String
            Get
                Return ResourceManager.GetString("NbSpecialesFaites", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Dutch.
        '''</summary>
        Friend Shared ReadOnly Property Neerlandais() As String
            Get
                Return ResourceManager.GetString("Neerlandais", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Do not show.
        '''</summary>
        Friend Shared ReadOnly Property NePasAfficher() As String
            Get
                Return ResourceManager.GetString("NePasAfficher", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Do not show transponder 0.
        '''</summary>
        Friend Shared ReadOnly Property NePasAfficherTranspondeur0() As String
            Get
                Return ResourceManager.GetString("NePasAfficherTranspondeur0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Do not stop the decoders at the end of the race.
        '''</summary>
        Friend Shared ReadOnly Property NePasArreterDecodeur() As String
            Get
                Return ResourceManager.GetString("NePasArreterDecodeur", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Do not change the status.
        '''</summary>
        Friend Shared ReadOnly Property NePasChangerStatut() As String
            Get
                Return ResourceManager.GetString("NePasChangerStatut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Do not count the lap of a pit passing.
        '''</summary>
        Friend Shared ReadOnly Property NePasCompterTourStand() As String
            Get
                Return ResourceManager.GetString("NePasCompterTourStand", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Do not identify the competitor.
        '''</summary>
        Friend Shared ReadOnly Property NePasIdentifierConcurrent() As String
            Get
                Return ResourceManager.GetString("NePasIdentifierConcurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Neutralisation.
        '''</summary>
        Friend Shared ReadOnly Property Neutralisation() As String
            Get
                Return ResourceManager.GetString("Neutralisation", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Neutralisation (min).
        '''</summary>
        Friend Shared ReadOnly Property NeutralisationMin() As String
            Get
                Return ResourceManager.GetString("NeutralisationMin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Low level.
        '''</summary>
        Friend Shared ReadOnly Property NiveauBas() As String
            Get
                Return ResourceManager.GetString("NiveauBas", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Transponder levels.
        '''</summary>
        Friend Shared ReadOnly Property NiveauxTranspondeurs() As String
            Get
                Return ResourceManager.GetString("NiveauxTranspondeurs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Black.
        '''</summary>
        Friend Shared ReadOnly Property Noir() As String
            Get
                Return ResourceManager.GetString("Noir", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Name.
        '''</summary>
        Friend Shared ReadOnly Property Nom() As String
            Get
                Return ResourceManager.GetString("Nom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Number of messages.
        '''</summary>
        Friend Shared ReadOnly Property NombreMessages() As String
            Get
                Return ResourceManager.GetString("NombreMessages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Number of laps.
        '''</summary>
        Friend Shared ReadOnly Property NombreTours() As String
            Get
                Return ResourceManager.GetString("NombreTours", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Track name.
        '''</summary>
        Friend Shared ReadOnly Property NomCircuit() As String
            Get
                Return ResourceManager.GetString("NomCircuit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Race name.
        '''</summary>
        Friend Shared ReadOnly Property NomCourse() As String
            Get
                Return ResourceManager.GetString("NomCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Folder name.
        '''</summary>
        Friend Shared ReadOnly Property NomDossier() As String
            Get
                Return ResourceManager.GetString("NomDossier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Event name.
        '''</summary>
        Friend Shared ReadOnly Property NomEvenement() As String
            Get
                Return ResourceManager.GetString("NomEvenement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Normal.
        '''</summary>
        Friend Shared ReadOnly Property Normal() As String
            Get
                Return ResourceManager.GetString("Normal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à New championship.
        '''</summary>
        Friend Shared ReadOnly Property NouveauChampionnat() As String
            Get
                Return ResourceManager.GetString("NouveauChampionnat", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à New template.
        '''</summary>
        Friend Shared ReadOnly Property NouveauModele() As String
            Get
                Return ResourceManager.GetString("NouveauModele", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à New event.
        '''</summary>
        Friend Shared ReadOnly Property NouvelEvenement() As String
            Get
                Return ResourceManager.GetString("NouvelEvenement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à The finish line must be crossed.
        '''</summary>
        Friend Shared ReadOnly Property ObligationFranchirLigne() As String
            Get
                Return ResourceManager.GetString("ObligationFranchirLigne", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à cross the finish line.
        '''</summary>
        Friend Shared ReadOnly Property ObligationLigneArrivee() As String
            Get
                Return ResourceManager.GetString("ObligationLigneArrivee", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Shift the times to the PC time.
        '''</summary>
        Friend Shared ReadOnly Property OffsetHeurePC() As String
            Get
                Return ResourceManager.GetString("OffsetHeurePC", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à OK.
        '''</summary>
        Friend Shared ReadOnly Property OK() As String
            Get
                Return ResourceManager.GetString("OK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Olive.
        '''</summary>
        Friend Shared ReadOnly Property Olive() As String
            Get
                Return ResourceManager.GetString("Olive", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Options.
        '''</summary>
        Friend Shared ReadOnly Property Options() As String
            Get
                Return ResourceManager.GetString("Options", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Start order.
        '''</summary>
        Friend Shared ReadOnly Property OrdreDepart() As String
            Get
                Return ResourceManager.GetString("OrdreDepart", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à or.
        '''</summary>
        Friend Shared ReadOnly Property Ou() As String
            Get
                Return ResourceManager.GetString("Ou", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Open.
        '''</summary>
        Friend Shared ReadOnly Property Ouvrir() As String
            Get
                Return ResourceManager.GetString("Ouvrir", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Open event.
        '''</summary>
        Friend Shared ReadOnly Property OuvrirEvenement() As String
            Get
                Return ResourceManager.GetString("OuvrirEvenement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Page.
        '''</summary>
        Friend Shared ReadOnly Property Page() As String
            Get
                Return ResourceManager.GetString("Page", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à First page.
        '''</summary>
        Friend Shared ReadOnly Property PageDebut() As String
            Get
                Return ResourceManager.GetString("PageDebut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Last page.
        '''</summary>
        Friend Shared ReadOnly Property PageFin() As String
            Get
                Return ResourceManager.GetString("PageFin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Panel.
        '''</summary>
        Friend Shared ReadOnly Property Panneau() As String
            Get
                Return ResourceManager.GetString("Panneau", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Bottom panel.
        '''</summary>
        Friend Shared ReadOnly Property PanneauBas() As String
            Get
                Return ResourceManager.GetString("PanneauBas", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Top panel.
        '''</summary>
        Friend Shared ReadOnly Property PanneauHaut() As String
            Get
                Return ResourceManager.GetString("PanneauHaut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Settings.
        '''</summary>
        Friend Shared ReadOnly Property Parametres() As String
            Get
                Return ResourceManager.GetString("Parametres", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Event settings.
        '''</summary>
        Friend Shared ReadOnly Property ParametresEvenement() As String
            Get
                Return ResourceManager.GetString("ParametresEvenement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Print settings.
        '''</summary>
        Friend Shared ReadOnly Property ParametresImpression() As String
            Get
                Return ResourceManager.GetString("ParametresImpression", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à FTP server and page of the live internet.
        '''</summary>
        Friend Shared ReadOnly Property ParametresLiveInternet() As String
            Get
                Return ResourceManager.GetString("ParametresLiveInternet", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Route.
        '''</summary>
        Friend Shared ReadOnly Property Parcours() As String
            Get
                Return ResourceManager.GetString("Parcours", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Manual passing.
        '''</summary>
        Friend Shared ReadOnly Property PassageManuel() As String
            Get
                Return ResourceManager.GetString("PassageManuel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Add at the end.
        '''</summary>
        Friend Shared ReadOnly Property PassageManuelAjouter() As String
            Get
                Return ResourceManager.GetString("PassageManuelAjouter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Manual time control passing.
        '''</summary>
        Friend Shared ReadOnly Property PassageManuelCH() As String
            Get
                Return ResourceManager.GetString("PassageManuelCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Insert before the selection.
        '''</summary>
        Friend Shared ReadOnly Property PassageManuelInserer() As String
            Get
                Return ResourceManager.GetString("PassageManuelInserer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Edit passing.
        '''</summary>
        Friend Shared ReadOnly Property PassageModifier() As String
            Get
                Return ResourceManager.GetString("PassageModifier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Passings.
        '''</summary>
        Friend Shared ReadOnly Property Passages() As String
            Get
                Return ResourceManager.GetString("Passages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Safety car passing.
        '''</summary>
        Friend Shared ReadOnly Property PassageSafetyCar() As String
            Get
                Return ResourceManager.GetString("PassageSafetyCar", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Passings from an SD card.
        '''</summary>
        Friend Shared ReadOnly Property PassagesCarteSD() As String
            Get
                Return ResourceManager.GetString("PassagesCarteSD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Delete passing.
        '''</summary>
        Friend Shared ReadOnly Property PassageSupprimer() As String
            Get
                Return ResourceManager.GetString("PassageSupprimer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Race leader passing.
        '''</summary>
        Friend Shared ReadOnly Property PassageTeteCourse() As String
            Get
                Return ResourceManager.GetString("PassageTeteCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Validate passing.
        '''</summary>
        Friend Shared ReadOnly Property PassageValider() As String
            Get
                Return ResourceManager.GetString("PassageValider", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Skip.
        '''</summary>
        Friend Shared ReadOnly Property Passer() As String
            Get
                Return ResourceManager.GetString("Passer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Penalty / bonus.
        '''</summary>
        Friend Shared ReadOnly Property PenaliteBonus() As String
            Get
                Return ResourceManager.GetString("PenaliteBonus", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Penalty / bonus for several competitors.
        '''</summary>
        Friend Shared ReadOnly Property PenaliteBonusPlusieurs() As String
            Get
                Return ResourceManager.GetString("PenaliteBonusPlusieurs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à TC penalty.
        '''</summary>
        Friend Shared ReadOnly Property PenaliteCH() As String
            Get
                Return ResourceManager.GetString("PenaliteCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Best lap penalties in seconds (TC).
        '''</summary>
        Friend Shared ReadOnly Property PenaliteMeilleurTourSeconde() As String
            Get
                Return ResourceManager.GetString("PenaliteMeilleurTourSeconde", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Position penalty.
        '''</summary>
        Friend Shared ReadOnly Property PenalitePosition() As String
            Get
                Return ResourceManager.GetString("PenalitePosition", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Total time penalties in seconds (TC).
        '''</summary>
        Friend Shared ReadOnly Property PenaliteTpsCumuleSeconde() As String
            Get
                Return ResourceManager.GetString("PenaliteTpsCumuleSeconde", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Custom.
        '''</summary>
        Friend Shared ReadOnly Property Personnalise() As String
            Get
                Return ResourceManager.GetString("Personnalise", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Track.
        '''</summary>
        Friend Shared ReadOnly Property Piste() As String
            Get
                Return ResourceManager.GetString("Piste", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Positions.
        '''</summary>
        Friend Shared ReadOnly Property Places() As String
            Get
                Return ResourceManager.GetString("Places", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Bonus points for the best lap of the race.
        '''</summary>
        Friend Shared ReadOnly Property PointsBonusMT() As String
            Get
                Return ResourceManager.GetString("PointsBonusMT", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Pole position.
        '''</summary>
        Friend Shared ReadOnly Property PolePosition() As String
            Get
                Return ResourceManager.GetString("PolePosition", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Font.
        '''</summary>
        Friend Shared ReadOnly Property Police() As String
            Get
                Return ResourceManager.GetString("Police", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Personal best time font.
        '''</summary>
        Friend Shared ReadOnly Property PoliceAmeliorationTemps() As String
            Get
                Return ResourceManager.GetString("PoliceAmeliorationTemps", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Overall best time font.
        '''</summary>
        Friend Shared ReadOnly Property PoliceAmeliorationTempsGlobal() As String
            Get
                Return ResourceManager.GetString("PoliceAmeliorationTempsGlobal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Bottom panel font.
        '''</summary>
        Friend Shared ReadOnly Property PolicePanneauBas() As String
            Get
                Return ResourceManager.GetString("PolicePanneauBas", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Top panel font.
        '''</summary>
        Friend Shared ReadOnly Property PolicePanneauHaut() As String
            Get
                Return ResourceManager.GetString("PolicePanneauHaut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Fonts and colours.
        '''</summary>
        Friend Shared ReadOnly Property PolicesCouleurs() As String
            Get
                Return ResourceManager.GetString("PolicesCouleurs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à COM port.
        '''</summary>
        Friend Shared ReadOnly Property PortCom() As String
            Get
                Return ResourceManager.GetString("PortCom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Remote port.
        '''</summary>
        Friend Shared ReadOnly Property PortDistant() As String
            Get
                Return ResourceManager.GetString("PortDistant", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Local port.
        '''</summary>
        Friend Shared ReadOnly Property PortLocal() As String
            Get
                Return ResourceManager.GetString("PortLocal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Portuguese.
        '''</summary>
        Friend Shared ReadOnly Property Portugais() As String
            Get
                Return ResourceManager.GetString("Portugais", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Overall position.
        '''</summary>
        Friend Shared ReadOnly Property PositionGenerale() As String
            Get
                Return ResourceManager.GetString("PositionGenerale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Position in category.
        '''</summary>
        Friend Shared ReadOnly Property PositionSurCategorie() As String
            Get
                Return ResourceManager.GetString("PositionSurCategorie", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Under yellow flag, lap slower than the best by.
        '''</summary>
        Friend Shared ReadOnly Property PourcentageMeilleurTempsDrapeauJaune() As String
            Get
                Return ResourceManager.GetString("PourcentageMeilleurTempsDrapeauJaune", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Percentages of the first.
        '''</summary>
        Friend Shared ReadOnly Property PourcentagesPremier() As String
            Get
                Return ResourceManager.GetString("PourcentagesPremier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à % more than the first.
        '''</summary>
        Friend Shared ReadOnly Property PourcentPlusPremier() As String
            Get
                Return ResourceManager.GetString("PourcentPlusPremier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à % of the first.
        '''</summary>
        Friend Shared ReadOnly Property PourcentPremier() As String
            Get
                Return ResourceManager.GetString("PourcentPremier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Time display precision.
        '''</summary>
        Friend Shared ReadOnly Property PrecisionTempsAffichage() As String
            Get
                Return ResourceManager.GetString("PrecisionTempsAffichage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à 1st.
        '''</summary>
        Friend Shared ReadOnly Property Premier() As String
            Get
                Return ResourceManager.GetString("Premier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à First character.
        '''</summary>
        Friend Shared ReadOnly Property PremierCaractere() As String
            Get
                Return ResourceManager.GetString("PremierCaractere", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à First character of the text.
        '''</summary>
        Friend Shared ReadOnly Property PremierCaractereTexte() As String
            Get
                Return ResourceManager.GetString("PremierCaractereTexte", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Compared with the first of the category.
        '''</summary>
        Friend Shared ReadOnly Property PremierCategorie() As String
            Get
                Return ResourceManager.GetString("PremierCategorie", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Foreground.
        '''</summary>
        Friend Shared ReadOnly Property PremierPlan() As String
            Get
                Return ResourceManager.GetString("PremierPlan", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à first + %.
        '''</summary>
        Friend Shared ReadOnly Property PremierPlusPourcent() As String
            Get
                Return ResourceManager.GetString("PremierPlusPourcent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Protocol.
        '''</summary>
        Friend Shared ReadOnly Property Protocole() As String
            Get
                Return ResourceManager.GetString("Protocole", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Quit.
        '''</summary>
        Friend Shared ReadOnly Property Quitter() As String
            Get
                Return ResourceManager.GetString("Quitter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Rally.
        '''</summary>
        Friend Shared ReadOnly Property Rallye() As String
            Get
                Return ResourceManager.GetString("Rallye", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Select the categories and special stages, then set up the time controls of the rally..
        '''</summary>
        Friend Shared ReadOnly Property RallyeInfoSpecialeCH() As String
            Get
                Return ResourceManager.GetString("RallyeInfoSpecialeCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Recalculate.
        '''</summary>
        Friend Shared ReadOnly Property Recalculer() As String
            Get
                Return ResourceManager.GetString("Recalculer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Low reception.
        '''</summary>
        Friend Shared ReadOnly Property ReceptionBasse() As String
            Get
                Return ResourceManager.GetString("ReceptionBasse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Search.
        '''</summary>
        Friend Shared ReadOnly Property Rechercher() As String
            Get
                Return ResourceManager.GetString("Rechercher", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Check for updates.
        '''</summary>
        Friend Shared ReadOnly Property RechercherMiseAJour() As String
            Get
                Return ResourceManager.GetString("RechercherMiseAJour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Refuse a result equal to the limit.
        '''</summary>
        Friend Shared ReadOnly Property RefuserResultatEgal() As String
            Get
                Return ResourceManager.GetString("RefuserResultatEgal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Group by.
        '''</summary>
        Friend Shared ReadOnly Property RegrouperPar() As String
            Get
                Return ResourceManager.GetString("RegrouperPar", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Regularity.
        '''</summary>
        Friend Shared ReadOnly Property Regularite() As String
            Get
                Return ResourceManager.GetString("Regularite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Regularity of the X best results.
        '''</summary>
        Friend Shared ReadOnly Property RegulariteXMeilleursResultats() As String
            Get
                Return ResourceManager.GetString("RegulariteXMeilleursResultats", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Reset.
        '''</summary>
        Friend Shared ReadOnly Property RemiseAZero() As String
            Get
                Return ResourceManager.GetString("RemiseAZero", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Replace the bottom panel text.
        '''</summary>
        Friend Shared ReadOnly Property RemplacerTextePanneauBas() As String
            Get
                Return ResourceManager.GetString("RemplacerTextePanneauBas", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Replace the top panel text.
        '''</summary>
        Friend Shared ReadOnly Property RemplacerTextePanneauHaut() As String
            Get
                Return ResourceManager.GetString("RemplacerTextePanneauHaut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Repair the event.
        '''</summary>
        Friend Shared ReadOnly Property ReparerEvenement() As String
            Get
                Return ResourceManager.GetString("ReparerEvenement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Folder.
        '''</summary>
        Friend Shared ReadOnly Property Repertoire() As String
            Get
                Return ResourceManager.GetString("Repertoire", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Choose the destination folder.
        '''</summary>
        Friend Shared ReadOnly Property RepertoireDestination() As String
            Get
                Return ResourceManager.GetString("RepertoireDestination", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Destination folder.
        '''</summary>
        Friend Shared ReadOnly Property RepertoireDistant() As String
            Get
                Return ResourceManager.GetString("RepertoireDistant", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Folders.
        '''</summary>
        Friend Shared ReadOnly Property Repertoires() As String
            Get
                Return ResourceManager.GetString("Repertoires", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Result.
        '''</summary>
        Friend Shared ReadOnly Property Resultat() As String
            Get
                Return ResourceManager.GetString("Resultat", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Result of the last round.
        '''</summary>
        Friend Shared ReadOnly Property ResultatDerniereManche() As String
            Get
                Return ResourceManager.GetString("ResultatDerniereManche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Maximum lateness at a time control.
        '''</summary>
        Friend Shared ReadOnly Property RetardMaxCH() As String
            Get
                Return ResourceManager.GetString("RetardMaxCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Red.
        '''</summary>
        Friend Shared ReadOnly Property Rouge() As String
            Get
                Return ResourceManager.GetString("Rouge", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Russian.
        '''</summary>
        Friend Shared ReadOnly Property Russe() As String
            Get
                Return ResourceManager.GetString("Russe", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Safety car.
        '''</summary>
        Friend Shared ReadOnly Property SafetyCar() As String
            Get
                Return ResourceManager.GetString("SafetyCar", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Autocomplete.
        '''</summary>
        Friend Shared ReadOnly Property SaisieSemiAutomatique() As String
            Get
                Return ResourceManager.GetString("SaisieSemiAutomatique", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Without a pit exit passing (mm : ss).
        '''</summary>
        Friend Shared ReadOnly Property SansPassageSortieStand() As String
            Get
                Return ResourceManager.GetString("SansPassageSortieStand", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Teal.
        '''</summary>
        Friend Shared ReadOnly Property Sarcelle() As String
            Get
                Return ResourceManager.GetString("Sarcelle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Save.
        '''</summary>
        Friend Shared ReadOnly Property Sauvegarder() As String
            Get
                Return ResourceManager.GetString("Sauvegarder", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Second.
        '''</summary>
        Friend Shared ReadOnly Property Seconde() As String
            Get
                Return ResourceManager.GetString("Seconde", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Second line.
        '''</summary>
        Friend Shared ReadOnly Property SecondeLigne() As String
            Get
                Return ResourceManager.GetString("SecondeLigne", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Second full lap.
        '''</summary>
        Friend Shared ReadOnly Property SecondTourComplet() As String
            Get
                Return ResourceManager.GetString("SecondTourComplet", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Select competitor.
        '''</summary>
        Friend Shared ReadOnly Property SelectConcurrent() As String
            Get
                Return ResourceManager.GetString("SelectConcurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Category selection.
        '''</summary>
        Friend Shared ReadOnly Property SelectionCategorie() As String
            Get
                Return ResourceManager.GetString("SelectionCategorie", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Select.
        '''</summary>
        Friend Shared ReadOnly Property Selectionner() As String
            Get
                Return ResourceManager.GetString("Selectionner", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Select the channel to set up.
        '''</summary>
        Friend Shared ReadOnly Property SelectionnerCanalConfigurer() As String
            Get
                Return ResourceManager.GetString("SelectionnerCanalConfigurer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Select the races to export.
        '''</summary>
        Friend Shared ReadOnly Property SelectionnerCourseExporter() As String
            Get
                Return ResourceManager.GetString("SelectionnerCourseExporter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Select an item.
        '''</summary>
        Friend Shared ReadOnly Property SelectionnerElement() As String
            Get
                Return ResourceManager.GetString("SelectionnerElement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Select all.
        '''</summary>
        Friend Shared ReadOnly Property SelectionnerTout() As String
            Get
                Return ResourceManager.GetString("SelectionnerTout", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Select the template type.
        '''</summary>
        Friend Shared ReadOnly Property SelectionnerTypeModele() As String
            Get
                Return ResourceManager.GetString("SelectionnerTypeModele", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Special stage selection.
        '''</summary>
        Friend Shared ReadOnly Property SelectionSpeciales() As String
            Get
                Return ResourceManager.GetString("SelectionSpeciales", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à FTP server.
        '''</summary>
        Friend Shared ReadOnly Property ServeurFTP() As String
            Get
                Return ResourceManager.GetString("ServeurFTP", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à FFM FTP servers.
        '''</summary>
        Friend Shared ReadOnly Property ServeursFTPFFM() As String
            Get
                Return ResourceManager.GetString("ServeursFTPFFM", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Sum of the results.
        '''</summary>
        Friend Shared ReadOnly Property SommeResultats() As String
            Get
                Return ResourceManager.GetString("SommeResultats", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Sum of the X best results.
        '''</summary>
        Friend Shared ReadOnly Property SommeXMeilleursResultats() As String
            Get
                Return ResourceManager.GetString("SommeXMeilleursResultats", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Pit out.
        '''</summary>
        Friend Shared ReadOnly Property SortieStand() As String
            Get
                Return ResourceManager.GetString("SortieStand", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Pit exit opens in (mm : ss).
        '''</summary>
        Friend Shared ReadOnly Property SortieStandOuverteDans() As String
            Get
                Return ResourceManager.GetString("SortieStandOuverteDans", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Pit exit open for (mm : ss).
        '''</summary>
        Friend Shared ReadOnly Property SortieStandOuvertePendant() As String
            Get
                Return ResourceManager.GetString("SortieStandOuvertePendant", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Special stage on a circuit.
        '''</summary>
        Friend Shared ReadOnly Property SpecialeCircuit() As String
            Get
                Return ResourceManager.GetString("SpecialeCircuit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Start the time control decoders.
        '''</summary>
        Friend Shared ReadOnly Property StartDecodeurCH() As String
            Get
                Return ResourceManager.GetString("StartDecodeurCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Status.
        '''</summary>
        Friend Shared ReadOnly Property Statut() As String
            Get
                Return ResourceManager.GetString("Statut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Competitor status.
        '''</summary>
        Friend Shared ReadOnly Property StatutConcurrent() As String
            Get
                Return ResourceManager.GetString("StatutConcurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Stop the time control decoders.
        '''</summary>
        Friend Shared ReadOnly Property StopDecodeurCH() As String
            Get
                Return ResourceManager.GetString("StopDecodeurCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Style.
        '''</summary>
        Friend Shared ReadOnly Property Style() As String
            Get
                Return ResourceManager.GetString("Style", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Follow the last passing.
        '''</summary>
        Friend Shared ReadOnly Property SuivreDernierPassage() As String
            Get
                Return ResourceManager.GetString("SuivreDernierPassage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Deleted.
        '''</summary>
        Friend Shared ReadOnly Property Supprime() As String
            Get
                Return ResourceManager.GetString("Supprime", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Delete.
        '''</summary>
        Friend Shared ReadOnly Property Supprimer() As String
            Get
                Return ResourceManager.GetString("Supprimer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Delete TC.
        '''</summary>
        Friend Shared ReadOnly Property SupprimerCH() As String
            Get
                Return ResourceManager.GetString("SupprimerCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Delete competitor.
        '''</summary>
        Friend Shared ReadOnly Property SupprimerConcurrent() As String
            Get
                Return ResourceManager.GetString("SupprimerConcurrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Delete template.
        '''</summary>
        Friend Shared ReadOnly Property SupprimerModele() As String
            Get
                Return ResourceManager.GetString("SupprimerModele", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Delete all time control passings.
        '''</summary>
        Friend Shared ReadOnly Property SupprimerPassageCH() As String
            Get
                Return ResourceManager.GetString("SupprimerPassageCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Yellow flag watch.
        '''</summary>
        Friend Shared ReadOnly Property SurveillanceDrapeauJaune() As String
            Get
                Return ResourceManager.GetString("SurveillanceDrapeauJaune", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Set the timers' clock.
        '''</summary>
        Friend Shared ReadOnly Property SynchroniserHorloge() As String
            Get
                Return ResourceManager.GetString("SynchroniserHorloge", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Transponder correspondence table.
        '''</summary>
        Friend Shared ReadOnly Property TableCorrespondanceTR() As String
            Get
                Return ResourceManager.GetString("TableCorrespondanceTR", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Points table.
        '''</summary>
        Friend Shared ReadOnly Property TablePoints() As String
            Get
                Return ResourceManager.GetString("TablePoints", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Points table by the value of a field.
        '''</summary>
        Friend Shared ReadOnly Property TablePointsChamp() As String
            Get
                Return ResourceManager.GetString("TablePointsChamp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Points table of the race.
        '''</summary>
        Friend Shared ReadOnly Property TablePointsCourse() As String
            Get
                Return ResourceManager.GetString("TablePointsCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Points tables.
        '''</summary>
        Friend Shared ReadOnly Property TablesPoints() As String
            Get
                Return ResourceManager.GetString("TablesPoints", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Size.
        '''</summary>
        Friend Shared ReadOnly Property Taille() As String
            Get
                Return ResourceManager.GetString("Taille", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à First page delay (s).
        '''</summary>
        Friend Shared ReadOnly Property TempoPage1() As String
            Get
                Return ResourceManager.GetString("TempoPage1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Other pages delay (s).
        '''</summary>
        Friend Shared ReadOnly Property TempoPageAutre() As String
            Get
                Return ResourceManager.GetString("TempoPageAutre", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à time.
        '''</summary>
        Friend Shared ReadOnly Property Temps() As String
            Get
                Return ResourceManager.GetString("Temps", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Max. waiting time (s).
        '''</summary>
        Friend Shared ReadOnly Property TempsAttenteMax() As String
            Get
                Return ResourceManager.GetString("TempsAttenteMax", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Use the photocell time on the speed channels.
        '''</summary>
        Friend Shared ReadOnly Property TempsCelluleCanauxVitesse() As String
            Get
                Return ResourceManager.GetString("TempsCelluleCanauxVitesse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Use the photocell time on all channels.
        '''</summary>
        Friend Shared ReadOnly Property TempsCelluleTousLesCanaux() As String
            Get
                Return ResourceManager.GetString("TempsCelluleTousLesCanaux", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à TC time.
        '''</summary>
        Friend Shared ReadOnly Property TempsCH() As String
            Get
                Return ResourceManager.GetString("TempsCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Race time.
        '''</summary>
        Friend Shared ReadOnly Property TempsCourse() As String
            Get
                Return ResourceManager.GetString("TempsCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Race time, then one lap.
        '''</summary>
        Friend Shared ReadOnly Property TempsCoursePuisTour() As String
            Get
                Return ResourceManager.GetString("TempsCoursePuisTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Elapsed time.
        '''</summary>
        Friend Shared ReadOnly Property TempsEcoule() As String
            Get
                Return ResourceManager.GetString("TempsEcoule", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Remaining time / laps.
        '''</summary>
        Friend Shared ReadOnly Property TempsTourRestant() As String
            Get
                Return ResourceManager.GetString("TempsTourRestant", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Delete lap time.
        '''</summary>
        Friend Shared ReadOnly Property TempsTourSupprimer() As String
            Get
                Return ResourceManager.GetString("TempsTourSupprimer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Validate lap time.
        '''</summary>
        Friend Shared ReadOnly Property TempsTourValider() As String
            Get
                Return ResourceManager.GetString("TempsTourValider", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Test.
        '''</summary>
        Friend Shared ReadOnly Property Tester() As String
            Get
                Return ResourceManager.GetString("Tester", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Race leader by lap.
        '''</summary>
        Friend Shared ReadOnly Property TeteCourseTours() As String
            Get
                Return ResourceManager.GetString("TeteCourseTours", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Free text.
        '''</summary>
        Friend Shared ReadOnly Property TexteLibre() As String
            Get
                Return ResourceManager.GetString("TexteLibre", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Texts.
        '''</summary>
        Friend Shared ReadOnly Property Textes() As String
            Get
                Return ResourceManager.GetString("Textes", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings title.
        '''</summary>
        Friend Shared ReadOnly Property TitreClassement() As String
            Get
                Return ResourceManager.GetString("TitreClassement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Tie-break title.
        '''</summary>
        Friend Shared ReadOnly Property TitreDepartage() As String
            Get
                Return ResourceManager.GetString("TitreDepartage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Page title.
        '''</summary>
        Friend Shared ReadOnly Property TitrePage() As String
            Get
                Return ResourceManager.GetString("TitrePage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Total TC penalty:.
        '''</summary>
        Friend Shared ReadOnly Property TotalPenaliteCH() As String
            Get
                Return ResourceManager.GetString("TotalPenaliteCH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lap.
        '''</summary>
        Friend Shared ReadOnly Property Tour() As String
            Get
                Return ResourceManager.GetString("Tour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Maximum tracking time.
        '''</summary>
        Friend Shared ReadOnly Property TpsMaxSuivi() As String
            Get
                Return ResourceManager.GetString("TpsMaxSuivi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Minimum pit time.
        '''</summary>
        Friend Shared ReadOnly Property TpsMinStand() As String
            Get
                Return ResourceManager.GetString("TpsMinStand", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Minimum lap time.
        '''</summary>
        Friend Shared ReadOnly Property TpsMinTour() As String
            Get
                Return ResourceManager.GetString("TpsMinTour", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Processing.
        '''</summary>
        Friend Shared ReadOnly Property Traitement() As String
            Get
                Return ResourceManager.GetString("Traitement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Transparent.
        '''</summary>
        Friend Shared ReadOnly Property Transparent() As String
            Get
                Return ResourceManager.GetString("Transparent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Transponder read.
        '''</summary>
        Friend Shared ReadOnly Property TranspondeurLu() As String
            Get
                Return ResourceManager.GetString("TranspondeurLu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Transponder to use.
        '''</summary>
        Friend Shared ReadOnly Property TranspondeurUtiliser() As String
            Get
                Return ResourceManager.GetString("TranspondeurUtiliser", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Triathlon.
        '''</summary>
        Friend Shared ReadOnly Property Triathlon() As String
            Get
                Return ResourceManager.GetString("Triathlon", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Sort the passings by time.
        '''</summary>
        Friend Shared ReadOnly Property TrierPassages() As String
            Get
                Return ResourceManager.GetString("TrierPassages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Turquoise.
        '''</summary>
        Friend Shared ReadOnly Property Turquoise() As String
            Get
                Return ResourceManager.GetString("Turquoise", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Type.
        '''</summary>
        Friend Shared ReadOnly Property [Type]() As String
            Get
                Return ResourceManager.GetString("Type", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings type.
        '''</summary>
        Friend Shared ReadOnly Property TypeClassement() As String
            Get
                Return ResourceManager.GetString("TypeClassement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings by distance.
        '''</summary>
        Friend Shared ReadOnly Property TypeClassementDistance() As String
            Get
                Return ResourceManager.GetString("TypeClassementDistance", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings by best lap.
        '''</summary>
        Friend Shared ReadOnly Property TypeClassementMT() As String
            Get
                Return ResourceManager.GetString("TypeClassementMT", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings by average of the 3 best laps.
        '''</summary>
        Friend Shared ReadOnly Property TypeClassementMT3() As String
            Get
                Return ResourceManager.GetString("TypeClassementMT3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings by laps and time.
        '''</summary>
        Friend Shared ReadOnly Property TypeClassementNT() As String
            Get
                Return ResourceManager.GetString("TypeClassementNT", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings by points (most first).
        '''</summary>
        Friend Shared ReadOnly Property TypeClassementPtsMax() As String
            Get
                Return ResourceManager.GetString("TypeClassementPtsMax", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Standings by points (fewest first).
        '''</summary>
        Friend Shared ReadOnly Property TypeClassementPtsMin() As String
            Get
                Return ResourceManager.GetString("TypeClassementPtsMin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Competitor copy:.
        '''</summary>
        Friend Shared ReadOnly Property TypeCopie() As String
            Get
                Return ResourceManager.GetString("TypeCopie", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à by standings.
        '''</summary>
        Friend Shared ReadOnly Property TypeCopie1() As String
            Get
                Return ResourceManager.GetString("TypeCopie1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à by selection.
        '''</summary>
        Friend Shared ReadOnly Property TypeCopie2() As String
            Get
                Return ResourceManager.GetString("TypeCopie2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Race type.
        '''</summary>
        Friend Shared ReadOnly Property TypeCourse() As String
            Get
                Return ResourceManager.GetString("TypeCourse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Print type.
        '''</summary>
        Friend Shared ReadOnly Property TypeImpression() As String
            Get
                Return ResourceManager.GetString("TypeImpression", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Unit.
        '''</summary>
        Friend Shared ReadOnly Property Unite() As String
            Get
                Return ResourceManager.GetString("Unite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à A single timed lap.
        '''</summary>
        Friend Shared ReadOnly Property UnSeulTourChronometre() As String
            Get
                Return ResourceManager.GetString("UnSeulTourChronometre", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à User.
        '''</summary>
        Friend Shared ReadOnly Property Utilisateur() As String
            Get
                Return ResourceManager.GetString("Utilisateur", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Use the Id field.
        '''</summary>
        Friend Shared ReadOnly Property UtiliserChampsID() As String
            Get
                Return ResourceManager.GetString("UtiliserChampsID", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Use the number field.
        '''</summary>
        Friend Shared ReadOnly Property UtiliserChampsNumero() As String
            Get
                Return ResourceManager.GetString("UtiliserChampsNumero", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Use the TAG Heuer chrono printer.
        '''</summary>
        Friend Shared ReadOnly Property UtiliserChronoPrinterTagHeuer() As String
            Get
                Return ResourceManager.GetString("UtiliserChronoPrinterTagHeuer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Use the AMB decoder.
        '''</summary>
        Friend Shared ReadOnly Property UtiliserDecodeurAmb() As String
            Get
                Return ResourceManager.GetString("UtiliserDecodeurAmb", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Use the Syvivex decoder.
        '''</summary>
        Friend Shared ReadOnly Property UtiliserDecodeurSyvivex() As String
            Get
                Return ResourceManager.GetString("UtiliserDecodeurSyvivex", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Use COM port.
        '''</summary>
        Friend Shared ReadOnly Property UtiliserPortCom() As String
            Get
                Return ResourceManager.GetString("UtiliserPortCom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Value.
        '''</summary>
        Friend Shared ReadOnly Property Valeur() As String
            Get
                Return ResourceManager.GetString("Valeur", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Validated.
        '''</summary>
        Friend Shared ReadOnly Property Valide() As String
            Get
                Return ResourceManager.GetString("Valide", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Confirm.
        '''</summary>
        Friend Shared ReadOnly Property Valider() As String
            Get
                Return ResourceManager.GetString("Valider", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Check.
        '''</summary>
        Friend Shared ReadOnly Property Verifier() As String
            Get
                Return ResourceManager.GetString("Verifier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Green.
        '''</summary>
        Friend Shared ReadOnly Property Vert() As String
            Get
                Return ResourceManager.GetString("Vert", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Violet.
        '''</summary>
        Friend Shared ReadOnly Property Violet() As String
            Get
                Return ResourceManager.GetString("Violet", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Maximum speed shown (km/h).
        '''</summary>
        Friend Shared ReadOnly Property VitesseMaxAffichee() As String
            Get
                Return ResourceManager.GetString("VitesseMaxAffichee", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Minimum speed shown (km/h).
        '''</summary>
        Friend Shared ReadOnly Property VitesseMinAffichee() As String
            Get
                Return ResourceManager.GetString("VitesseMinAffichee", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Recherche une chaîne localisée semblable à Slow zone.
        '''</summary>
        Friend Shared ReadOnly Property ZoneLente() As String
            Get
                Return ResourceManager.GetString("ZoneLente", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
