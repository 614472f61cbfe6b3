Partial Public Class DataSetElite
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ConcurentsDataTable
        Inherits Global.System.Data.TypedTableBase(Of ConcurentsRow)
        
        Private columnId As Global.System.Data.DataColumn
        
        Private columnNumero As Global.System.Data.DataColumn
        
        Private columnNom As Global.System.Data.DataColumn
        
        Private columnTriMulti As Global.System.Data.DataColumn
        
        Private columnLicence As Global.System.Data.DataColumn
        
        Private columnCategorie As Global.System.Data.DataColumn
        
        Private columnClasse As Global.System.Data.DataColumn
        
        Private columnGroupe As Global.System.Data.DataColumn
        
        Private columnDiscipline As Global.System.Data.DataColumn
        
        Private columnFederation As Global.System.Data.DataColumn
        
        Private columnNationalite As Global.System.Data.DataColumn
        
        Private columnEquipe As Global.System.Data.DataColumn
        
        Private columnClub As Global.System.Data.DataColumn
        
        Private columnVehicule As Global.System.Data.DataColumn
        
        Private columnRespEquipe As Global.System.Data.DataColumn
        
        Private columnPneus As Global.System.Data.DataColumn
        
        Private columnSponsors As Global.System.Data.DataColumn
        
        Private columnPerso1 As Global.System.Data.DataColumn
        
        Private columnPerso2 As Global.System.Data.DataColumn
        
        Private columnPerso3 As Global.System.Data.DataColumn
        
        Private columnPerso4 As Global.System.Data.DataColumn
        
        Private columnPerso5 As Global.System.Data.DataColumn
        
        Private columnPerso6 As Global.System.Data.DataColumn
        
        Private columnTR1 As Global.System.Data.DataColumn
        
        Private columnTR3 As Global.System.Data.DataColumn
        
        Private columnTR2 As Global.System.Data.DataColumn
        
        Private columnTR4 As Global.System.Data.DataColumn
        
        Private columnTR5 As Global.System.Data.DataColumn
        
        Private columnTR6 As Global.System.Data.DataColumn
        
        Private columnTR7 As Global.System.Data.DataColumn
        
        Private columnTR8 As Global.System.Data.DataColumn
        
        Private columnTR9 As Global.System.Data.DataColumn
        
        Private columnNom1 As Global.System.Data.DataColumn
        
        Private columnNom2 As Global.System.Data.DataColumn
        
        Private columnNom3 As Global.System.Data.DataColumn
        
        Private columnNom4 As Global.System.Data.DataColumn
        
        Private columnNom5 As Global.System.Data.DataColumn
        
        Private columnNom6 As Global.System.Data.DataColumn
        
        Private columnNom7 As Global.System.Data.DataColumn
        
        Private columnNom8 As Global.System.Data.DataColumn
        
        Private columnLicence1 As Global.System.Data.DataColumn
        
        Private columnLicence2 As Global.System.Data.DataColumn
        
        Private columnLicence3 As Global.System.Data.DataColumn
        
        Private columnLicence4 As Global.System.Data.DataColumn
        
        Private columnLicence5 As Global.System.Data.DataColumn
        
        Private columnLicence6 As Global.System.Data.DataColumn
        
        Private columnLicence7 As Global.System.Data.DataColumn
        
        Private columnLicence8 As Global.System.Data.DataColumn
        
        Private columnNationalite1 As Global.System.Data.DataColumn
        
        Private columnNationalite2 As Global.System.Data.DataColumn
        
        Private columnNationalite3 As Global.System.Data.DataColumn
        
        Private columnNationalite4 As Global.System.Data.DataColumn
        
        Private columnNationalite5 As Global.System.Data.DataColumn
        
        Private columnNationalite6 As Global.System.Data.DataColumn
        
        Private columnNationalite7 As Global.System.Data.DataColumn
        
        Private columnNationalite8 As Global.System.Data.DataColumn
        
        Private columnOLED As Global.System.Data.DataColumn
        
        Private columnDisplayRanking As Global.System.Data.DataColumn
        
        Private columnPenaliteTpsCumule As Global.System.Data.DataColumn
        
        Private columnPenaliteNbTour As Global.System.Data.DataColumn
        
        Private columnPenaliteMeilleurTour As Global.System.Data.DataColumn
        
        Private columnPenalitePoints As Global.System.Data.DataColumn
        
        Private columnTotalTpsCumule As Global.System.Data.DataColumn
        
        Private columnTotalNbTour As Global.System.Data.DataColumn
        
        Private columnTotalMeilleurTour As Global.System.Data.DataColumn
        
        Private columnTotalPoints As Global.System.Data.DataColumn
        
        Private columnPenalitePosition As Global.System.Data.DataColumn
        
        Private columnCommentaire As Global.System.Data.DataColumn
        
        Private columnPosition As Global.System.Data.DataColumn
        
        Private columnPosition2 As Global.System.Data.DataColumn
        
        Private columnPosition3 As Global.System.Data.DataColumn
        
        Private columnPositionCategorie As Global.System.Data.DataColumn
        
        Private columnPositionSauv As Global.System.Data.DataColumn
        
        Private columnPositionTourPrec As Global.System.Data.DataColumn
        
        Private columnPositionDepart As Global.System.Data.DataColumn
        
        Private columnTpsCumule As Global.System.Data.DataColumn
        
        Private columnTpsCumuleReel As Global.System.Data.DataColumn
        
        Private columnTpsDepartDecale As Global.System.Data.DataColumn
        
        Private columnNbTour As Global.System.Data.DataColumn
        
        Private columnMeilleurTour As Global.System.Data.DataColumn
        
        Private columnAuTour As Global.System.Data.DataColumn
        
        Private columnPiloteMeilleurTour As Global.System.Data.DataColumn
        
        Private columnMeilleurTour2e As Global.System.Data.DataColumn
        
        Private columnAuTour2e As Global.System.Data.DataColumn
        
        Private columnPiloteMeilleurTour2e As Global.System.Data.DataColumn
        
        Private columnMeilleurTour3e As Global.System.Data.DataColumn
        
        Private columnAuTour3e As Global.System.Data.DataColumn
        
        Private columnPiloteMeilleurTour3e As Global.System.Data.DataColumn
        
        Private columnTpsTour As Global.System.Data.DataColumn
        
        Private columnTempsTournant As Global.System.Data.DataColumn
        
        Private columnVitesseMeilleur As Global.System.Data.DataColumn
        
        Private columnVitesseMoyTour As Global.System.Data.DataColumn
        
        Private columnVitesseMoyTotal As Global.System.Data.DataColumn
        
        Private columnDistanceTotal As Global.System.Data.DataColumn
        
        Private columnFlagDivers As Global.System.Data.DataColumn
        
        Private columnPoints As Global.System.Data.DataColumn
        
        Private columnTourDepuisStand As Global.System.Data.DataColumn
        
        Private columnNbStand As Global.System.Data.DataColumn
        
        Private columnEntreeStand As Global.System.Data.DataColumn
        
        Private columnSortieStand As Global.System.Data.DataColumn
        
        Private columnTpsStand As Global.System.Data.DataColumn
        
        Private columnTpsPiste As Global.System.Data.DataColumn
        
        Private columnTpsTotalStand As Global.System.Data.DataColumn
        
        Private columnEcart1er As Global.System.Data.DataColumn
        
        Private columnEcartPrec As Global.System.Data.DataColumn
        
        Private columnEcart As Global.System.Data.DataColumn
        
        Private columnStatut As Global.System.Data.DataColumn
        
        Private columnStatutMasquer As Global.System.Data.DataColumn
        
        Private columnStatutManuel As Global.System.Data.DataColumn
        
        Private columnDrapeauDamier As Global.System.Data.DataColumn
        
        Private columnNonIdentifier As Global.System.Data.DataColumn
        
        Private columnAjoutAutomatique As Global.System.Data.DataColumn
        
        Private columnPiloteActif As Global.System.Data.DataColumn
        
        Private columnTempsMaximum As Global.System.Data.DataColumn
        
        Private columnHoraireDepart As Global.System.Data.DataColumn
        
        Private columnHoraireTempsDecale As Global.System.Data.DataColumn
        
        Private columnNbTourFaire As Global.System.Data.DataColumn
        
        Private columnMoyenneMeilleurTour As Global.System.Data.DataColumn
        
        Private columnNbMeilleurTour As Global.System.Data.DataColumn
        
        Private columnDistanceTotalFaire As Global.System.Data.DataColumn
        
        Private columnInfo1 As Global.System.Data.DataColumn
        
        Private columnInfo2 As Global.System.Data.DataColumn
        
        Private columnInfo3 As Global.System.Data.DataColumn
        
        Private columnInfo4 As Global.System.Data.DataColumn
        
        Private columnInfo5 As Global.System.Data.DataColumn
        
        Private columnInfo6 As Global.System.Data.DataColumn
        
        Private columnInfo7 As Global.System.Data.DataColumn
        
        Private columnInfo8 As Global.System.Data.DataColumn
        
        Private columnInfo9 As Global.System.Data.DataColumn
        
        Private columnInfo10 As Global.System.Data.DataColumn
        
        Private columnInfo11 As Global.System.Data.DataColumn
        
        Private columnInfo12 As Global.System.Data.DataColumn
        
        Private columnInfo13 As Global.System.Data.DataColumn
        
        Private columnInfo14 As Global.System.Data.DataColumn
        
        Private columnInfo15 As Global.System.Data.DataColumn
        
        Private columnInfo16 As Global.System.Data.DataColumn
        
        Private columnInfo17 As Global.System.Data.DataColumn
        
        Private columnInfo18 As Global.System.Data.DataColumn
        
        Private columnInfo19 As Global.System.Data.DataColumn
        
        Private columnInfo20 As Global.System.Data.DataColumn
        
        Private columnInfo21 As Global.System.Data.DataColumn
        
        Private columnInfo22 As Global.System.Data.DataColumn
        
        Private columnInfo23 As Global.System.Data.DataColumn
        
        Private columnInfo24 As Global.System.Data.DataColumn
        
        Private columnInfo25 As Global.System.Data.DataColumn
        
        Private columnInfo26 As Global.System.Data.DataColumn
        
        Private columnInfo27 As Global.System.Data.DataColumn
        
        Private columnInfo28 As Global.System.Data.DataColumn
        
        Private columnInfo29 As Global.System.Data.DataColumn
        
        Private columnInfo30 As Global.System.Data.DataColumn
        
        Private columnInfo31 As Global.System.Data.DataColumn
        
        Private columnInfo32 As Global.System.Data.DataColumn
        
        Private columnInfo33 As Global.System.Data.DataColumn
        
        Private columnInfo34 As Global.System.Data.DataColumn
        
        Private columnInfo35 As Global.System.Data.DataColumn
        
        Private columnInfo36 As Global.System.Data.DataColumn
        
        Private columnInfo37 As Global.System.Data.DataColumn
        
        Private columnInfo38 As Global.System.Data.DataColumn
        
        Private columnInfo39 As Global.System.Data.DataColumn
        
        Private columnInfo40 As Global.System.Data.DataColumn
        
        Private columnInfo41 As Global.System.Data.DataColumn
        
        Private columnInfo42 As Global.System.Data.DataColumn
        
        Private columnInfo43 As Global.System.Data.DataColumn
        
        Private columnInfo44 As Global.System.Data.DataColumn
        
        Private columnInfo45 As Global.System.Data.DataColumn
        
        Private columnInter1 As Global.System.Data.DataColumn
        
        Private columnInter2 As Global.System.Data.DataColumn
        
        Private columnInter3 As Global.System.Data.DataColumn
        
        Private columnInter4 As Global.System.Data.DataColumn
        
        Private columnInter5 As Global.System.Data.DataColumn
        
        Private columnInter6 As Global.System.Data.DataColumn
        
        Private columnInter7 As Global.System.Data.DataColumn
        
        Private columnInter8 As Global.System.Data.DataColumn
        
        Private columnInter9 As Global.System.Data.DataColumn
        
        Private columnInter10 As Global.System.Data.DataColumn
        
        Private columnMeilleurInter1 As Global.System.Data.DataColumn
        
        Private columnMeilleurInter2 As Global.System.Data.DataColumn
        
        Private columnMeilleurInter3 As Global.System.Data.DataColumn
        
        Private columnMeilleurInter4 As Global.System.Data.DataColumn
        
        Private columnMeilleurInter5 As Global.System.Data.DataColumn
        
        Private columnMeilleurInter6 As Global.System.Data.DataColumn
        
        Private columnMeilleurInter7 As Global.System.Data.DataColumn
        
        Private columnMeilleurInter8 As Global.System.Data.DataColumn
        
        Private columnMeilleurInter9 As Global.System.Data.DataColumn
        
        Private columnMeilleurInter10 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurInter1 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurInter2 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurInter3 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurInter4 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurInter5 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurInter6 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurInter7 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurInter8 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurInter9 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurInter10 As Global.System.Data.DataColumn
        
        Private columnInterMT1 As Global.System.Data.DataColumn
        
        Private columnInterMT2 As Global.System.Data.DataColumn
        
        Private columnInterMT3 As Global.System.Data.DataColumn
        
        Private columnInterMT4 As Global.System.Data.DataColumn
        
        Private columnInterMT5 As Global.System.Data.DataColumn
        
        Private columnInterMT6 As Global.System.Data.DataColumn
        
        Private columnInterMT7 As Global.System.Data.DataColumn
        
        Private columnInterMT8 As Global.System.Data.DataColumn
        
        Private columnInterMT9 As Global.System.Data.DataColumn
        
        Private columnInterMT10 As Global.System.Data.DataColumn
        
        Private columnResetInter As Global.System.Data.DataColumn
        
        Private columnTempsIdeal As Global.System.Data.DataColumn
        
        Private columnEcartMeilleurTour As Global.System.Data.DataColumn
        
        Private columnTpsCumulePassage As Global.System.Data.DataColumn
        
        Private columnIndexChronometre As Global.System.Data.DataColumn
        
        Private columnCanal As Global.System.Data.DataColumn
        
        Private columnNouveauPassage As Global.System.Data.DataColumn
        
        Private columnOledEcartPrec As Global.System.Data.DataColumn
        
        Private columnOledEcartSuiv As Global.System.Data.DataColumn
        
        Private columnDistanceDepart As Global.System.Data.DataColumn
        
        Private columnDistanceTour As Global.System.Data.DataColumn
        
        Private columnDistanceFinale As Global.System.Data.DataColumn
        
        Private columnDistanceParcourue As Global.System.Data.DataColumn
        
        Private columnHeureMeilleurTour As Global.System.Data.DataColumn
        
        Private columnHeureMeilleurTour2e As Global.System.Data.DataColumn
        
        Private columnHeureMeilleurTour3e As Global.System.Data.DataColumn
        
        Private columnTpsTour1 As Global.System.Data.DataColumn
        
        Private columnTpsTour2 As Global.System.Data.DataColumn
        
        Private columnTpsTour3 As Global.System.Data.DataColumn
        
        Private columnTpsTour4 As Global.System.Data.DataColumn
        
        Private columnTpsTour5 As Global.System.Data.DataColumn
        
        Private columnTpsTour6 As Global.System.Data.DataColumn
        
        Private columnTpsTour7 As Global.System.Data.DataColumn
        
        Private columnTpsTour8 As Global.System.Data.DataColumn
        
        Private columnTpsTour9 As Global.System.Data.DataColumn
        
        Private columnTpsTour10 As Global.System.Data.DataColumn
        
        Private columnTpsTour11 As Global.System.Data.DataColumn
        
        Private columnTpsTour12 As Global.System.Data.DataColumn
        
        Private columnPiste As Global.System.Data.DataColumn
        
        Private columnMeilleurTourCoursePrec As Global.System.Data.DataColumn
        
        Private columnCompteur1 As Global.System.Data.DataColumn
        
        Private columnCompteur2 As Global.System.Data.DataColumn
        
        Private columnCompteur3 As Global.System.Data.DataColumn
        
        Private columnPositionInter As Global.System.Data.DataColumn
        
        Private columnPositionInterCategorie As Global.System.Data.DataColumn
        
        Private columnPositionInterSauv As Global.System.Data.DataColumn
        
        Private columnPositionInterPrec As Global.System.Data.DataColumn
        
        Private columnTpsCumuleInter As Global.System.Data.DataColumn
        
        Private columnNbTourInter As Global.System.Data.DataColumn
        
        Private columnTpsPrecision As Global.System.Data.DataColumn
        
        Private columnPenaliteBoucle As Global.System.Data.DataColumn
        
        Private columnPiloteActifSortieStand As Global.System.Data.DataColumn
        
        Private columnTpsPistePiloteActif As Global.System.Data.DataColumn
        
        Private columnSortieStandPiloteActif As Global.System.Data.DataColumn
        
        Private columnMeilleurTour1 As Global.System.Data.DataColumn
        
        Private columnMeilleurTour2 As Global.System.Data.DataColumn
        
        Private columnMeilleurTour3 As Global.System.Data.DataColumn
        
        Private columnMeilleurTour4 As Global.System.Data.DataColumn
        
        Private columnMeilleurTour5 As Global.System.Data.DataColumn
        
        Private columnMeilleurTour6 As Global.System.Data.DataColumn
        
        Private columnMeilleurTour7 As Global.System.Data.DataColumn
        
        Private columnMeilleurTour8 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurTour1 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurTour2 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurTour3 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurTour4 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurTour5 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurTour6 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurTour7 As Global.System.Data.DataColumn
        
        Private columnAuTourMeilleurTour8 As Global.System.Data.DataColumn
        
        Private columnEcart1erCategorie As Global.System.Data.DataColumn
        
        Private columnEcartPrecCategorie As Global.System.Data.DataColumn
        
        Private columnEcartCategorie As Global.System.Data.DataColumn
        
        Private columnBoucleJoker As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnId = MyBase.Columns("Id")
            Me.columnNumero = MyBase.Columns("Numero")
            Me.columnNom = MyBase.Columns("Nom")
            Me.columnTriMulti = MyBase.Columns("TriMulti")
            Me.columnLicence = MyBase.Columns("Licence")
            Me.columnCategorie = MyBase.Columns("Categorie")
            Me.columnClasse = MyBase.Columns("Classe")
            Me.columnGroupe = MyBase.Columns("Groupe")
            Me.columnDiscipline = MyBase.Columns("Discipline")
            Me.columnFederation = MyBase.Columns("Federation")
            Me.columnNationalite = MyBase.Columns("Nationalite")
            Me.columnEquipe = MyBase.Columns("Equipe")
            Me.columnClub = MyBase.Columns("Club")
            Me.columnVehicule = MyBase.Columns("Vehicule")
            Me.columnRespEquipe = MyBase.Columns("RespEquipe")
            Me.columnPneus = MyBase.Columns("Pneus")
            Me.columnSponsors = MyBase.Columns("Sponsors")
            Me.columnPerso1 = MyBase.Columns("Perso1")
            Me.columnPerso2 = MyBase.Columns("Perso2")
            Me.columnPerso3 = MyBase.Columns("Perso3")
            Me.columnPerso4 = MyBase.Columns("Perso4")
            Me.columnPerso5 = MyBase.Columns("Perso5")
            Me.columnPerso6 = MyBase.Columns("Perso6")
            Me.columnTR1 = MyBase.Columns("TR1")
            Me.columnTR3 = MyBase.Columns("TR3")
            Me.columnTR2 = MyBase.Columns("TR2")
            Me.columnTR4 = MyBase.Columns("TR4")
            Me.columnTR5 = MyBase.Columns("TR5")
            Me.columnTR6 = MyBase.Columns("TR6")
            Me.columnTR7 = MyBase.Columns("TR7")
            Me.columnTR8 = MyBase.Columns("TR8")
            Me.columnTR9 = MyBase.Columns("TR9")
            Me.columnNom1 = MyBase.Columns("Nom1")
            Me.columnNom2 = MyBase.Columns("Nom2")
            Me.columnNom3 = MyBase.Columns("Nom3")
            Me.columnNom4 = MyBase.Columns("Nom4")
            Me.columnNom5 = MyBase.Columns("Nom5")
            Me.columnNom6 = MyBase.Columns("Nom6")
            Me.columnNom7 = MyBase.Columns("Nom7")
            Me.columnNom8 = MyBase.Columns("Nom8")
            Me.columnLicence1 = MyBase.Columns("Licence1")
            Me.columnLicence2 = MyBase.Columns("Licence2")
            Me.columnLicence3 = MyBase.Columns("Licence3")
            Me.columnLicence4 = MyBase.Columns("Licence4")
            Me.columnLicence5 = MyBase.Columns("Licence5")
            Me.columnLicence6 = MyBase.Columns("Licence6")
            Me.columnLicence7 = MyBase.Columns("Licence7")
            Me.columnLicence8 = MyBase.Columns("Licence8")
            Me.columnNationalite1 = MyBase.Columns("Nationalite1")
            Me.columnNationalite2 = MyBase.Columns("Nationalite2")
            Me.columnNationalite3 = MyBase.Columns("Nationalite3")
            Me.columnNationalite4 = MyBase.Columns("Nationalite4")
            Me.columnNationalite5 = MyBase.Columns("Nationalite5")
            Me.columnNationalite6 = MyBase.Columns("Nationalite6")
            Me.columnNationalite7 = MyBase.Columns("Nationalite7")
            Me.columnNationalite8 = MyBase.Columns("Nationalite8")
            Me.columnOLED = MyBase.Columns("OLED")
            Me.columnDisplayRanking = MyBase.Columns("DisplayRanking")
            Me.columnPenaliteTpsCumule = MyBase.Columns("PenaliteTpsCumule")
            Me.columnPenaliteNbTour = MyBase.Columns("PenaliteNbTour")
            Me.columnPenaliteMeilleurTour = MyBase.Columns("PenaliteMeilleurTour")
            Me.columnPenalitePoints = MyBase.Columns("PenalitePoints")
            Me.columnTotalTpsCumule = MyBase.Columns("TotalTpsCumule")
            Me.columnTotalNbTour = MyBase.Columns("TotalNbTour")
            Me.columnTotalMeilleurTour = MyBase.Columns("TotalMeilleurTour")
            Me.columnTotalPoints = MyBase.Columns("TotalPoints")
            Me.columnPenalitePosition = MyBase.Columns("PenalitePosition")
            Me.columnCommentaire = MyBase.Columns("Commentaire")
            Me.columnPosition = MyBase.Columns("Position")
            Me.columnPosition2 = MyBase.Columns("Position2")
            Me.columnPosition3 = MyBase.Columns("Position3")
            Me.columnPositionCategorie = MyBase.Columns("PositionCategorie")
            Me.columnPositionSauv = MyBase.Columns("PositionSauv")
            Me.columnPositionTourPrec = MyBase.Columns("PositionTourPrec")
            Me.columnPositionDepart = MyBase.Columns("PositionDepart")
            Me.columnTpsCumule = MyBase.Columns("TpsCumule")
            Me.columnTpsCumuleReel = MyBase.Columns("TpsCumuleReel")
            Me.columnTpsDepartDecale = MyBase.Columns("TpsDepartDecale")
            Me.columnNbTour = MyBase.Columns("NbTour")
            Me.columnMeilleurTour = MyBase.Columns("MeilleurTour")
            Me.columnAuTour = MyBase.Columns("AuTour")
            Me.columnPiloteMeilleurTour = MyBase.Columns("PiloteMeilleurTour")
            Me.columnMeilleurTour2e = MyBase.Columns("MeilleurTour2e")
            Me.columnAuTour2e = MyBase.Columns("AuTour2e")
            Me.columnPiloteMeilleurTour2e = MyBase.Columns("PiloteMeilleurTour2e")
            Me.columnMeilleurTour3e = MyBase.Columns("MeilleurTour3e")
            Me.columnAuTour3e = MyBase.Columns("AuTour3e")
            Me.columnPiloteMeilleurTour3e = MyBase.Columns("PiloteMeilleurTour3e")
            Me.columnTpsTour = MyBase.Columns("TpsTour")
            Me.columnTempsTournant = MyBase.Columns("TempsTournant")
            Me.columnVitesseMeilleur = MyBase.Columns("VitesseMeilleur")
            Me.columnVitesseMoyTour = MyBase.Columns("VitesseMoyTour")
            Me.columnVitesseMoyTotal = MyBase.Columns("VitesseMoyTotal")
            Me.columnDistanceTotal = MyBase.Columns("DistanceTotal")
            Me.columnFlagDivers = MyBase.Columns("FlagDivers")
            Me.columnPoints = MyBase.Columns("Points")
            Me.columnTourDepuisStand = MyBase.Columns("TourDepuisStand")
            Me.columnNbStand = MyBase.Columns("NbStand")
            Me.columnEntreeStand = MyBase.Columns("EntreeStand")
            Me.columnSortieStand = MyBase.Columns("SortieStand")
            Me.columnTpsStand = MyBase.Columns("TpsStand")
            Me.columnTpsPiste = MyBase.Columns("TpsPiste")
            Me.columnTpsTotalStand = MyBase.Columns("TpsTotalStand")
            Me.columnEcart1er = MyBase.Columns("Ecart1er")
            Me.columnEcartPrec = MyBase.Columns("EcartPrec")
            Me.columnEcart = MyBase.Columns("Ecart")
            Me.columnStatut = MyBase.Columns("Statut")
            Me.columnStatutMasquer = MyBase.Columns("StatutMasquer")
            Me.columnStatutManuel = MyBase.Columns("StatutManuel")
            Me.columnDrapeauDamier = MyBase.Columns("DrapeauDamier")
            Me.columnNonIdentifier = MyBase.Columns("NonIdentifier")
            Me.columnAjoutAutomatique = MyBase.Columns("AjoutAutomatique")
            Me.columnPiloteActif = MyBase.Columns("PiloteActif")
            Me.columnTempsMaximum = MyBase.Columns("TempsMaximum")
            Me.columnHoraireDepart = MyBase.Columns("HoraireDepart")
            Me.columnHoraireTempsDecale = MyBase.Columns("HoraireTempsDecale")
            Me.columnNbTourFaire = MyBase.Columns("NbTourFaire")
            Me.columnMoyenneMeilleurTour = MyBase.Columns("MoyenneMeilleurTour")
            Me.columnNbMeilleurTour = MyBase.Columns("NbMeilleurTour")
            Me.columnDistanceTotalFaire = MyBase.Columns("DistanceTotalFaire")
            Me.columnInfo1 = MyBase.Columns("Info1")
            Me.columnInfo2 = MyBase.Columns("Info2")
            Me.columnInfo3 = MyBase.Columns("Info3")
            Me.columnInfo4 = MyBase.Columns("Info4")
            Me.columnInfo5 = MyBase.Columns("Info5")
            Me.columnInfo6 = MyBase.Columns("Info6")
            Me.columnInfo7 = MyBase.Columns("Info7")
            Me.columnInfo8 = MyBase.Columns("Info8")
            Me.columnInfo9 = MyBase.Columns("Info9")
            Me.columnInfo10 = MyBase.Columns("Info10")
            Me.columnInfo11 = MyBase.Columns("Info11")
            Me.columnInfo12 = MyBase.Columns("Info12")
            Me.columnInfo13 = MyBase.Columns("Info13")
            Me.columnInfo14 = MyBase.Columns("Info14")
            Me.columnInfo15 = MyBase.Columns("Info15")
            Me.columnInfo16 = MyBase.Columns("Info16")
            Me.columnInfo17 = MyBase.Columns("Info17")
            Me.columnInfo18 = MyBase.Columns("Info18")
            Me.columnInfo19 = MyBase.Columns("Info19")
            Me.columnInfo20 = MyBase.Columns("Info20")
            Me.columnInfo21 = MyBase.Columns("Info21")
            Me.columnInfo22 = MyBase.Columns("Info22")
            Me.columnInfo23 = MyBase.Columns("Info23")
            Me.columnInfo24 = MyBase.Columns("Info24")
            Me.columnInfo25 = MyBase.Columns("Info25")
            Me.columnInfo26 = MyBase.Columns("Info26")
            Me.columnInfo27 = MyBase.Columns("Info27")
            Me.columnInfo28 = MyBase.Columns("Info28")
            Me.columnInfo29 = MyBase.Columns("Info29")
            Me.columnInfo30 = MyBase.Columns("Info30")
            Me.columnInfo31 = MyBase.Columns("Info31")
            Me.columnInfo32 = MyBase.Columns("Info32")
            Me.columnInfo33 = MyBase.Columns("Info33")
            Me.columnInfo34 = MyBase.Columns("Info34")
            Me.columnInfo35 = MyBase.Columns("Info35")
            Me.columnInfo36 = MyBase.Columns("Info36")
            Me.columnInfo37 = MyBase.Columns("Info37")
            Me.columnInfo38 = MyBase.Columns("Info38")
            Me.columnInfo39 = MyBase.Columns("Info39")
            Me.columnInfo40 = MyBase.Columns("Info40")
            Me.columnInfo41 = MyBase.Columns("Info41")
            Me.columnInfo42 = MyBase.Columns("Info42")
            Me.columnInfo43 = MyBase.Columns("Info43")
            Me.columnInfo44 = MyBase.Columns("Info44")
            Me.columnInfo45 = MyBase.Columns("Info45")
            Me.columnInter1 = MyBase.Columns("Inter1")
            Me.columnInter2 = MyBase.Columns("Inter2")
            Me.columnInter3 = MyBase.Columns("Inter3")
            Me.columnInter4 = MyBase.Columns("Inter4")
            Me.columnInter5 = MyBase.Columns("Inter5")
            Me.columnInter6 = MyBase.Columns("Inter6")
            Me.columnInter7 = MyBase.Columns("Inter7")
            Me.columnInter8 = MyBase.Columns("Inter8")
            Me.columnInter9 = MyBase.Columns("Inter9")
            Me.columnInter10 = MyBase.Columns("Inter10")
            Me.columnMeilleurInter1 = MyBase.Columns("MeilleurInter1")
            Me.columnMeilleurInter2 = MyBase.Columns("MeilleurInter2")
            Me.columnMeilleurInter3 = MyBase.Columns("MeilleurInter3")
            Me.columnMeilleurInter4 = MyBase.Columns("MeilleurInter4")
            Me.columnMeilleurInter5 = MyBase.Columns("MeilleurInter5")
            Me.columnMeilleurInter6 = MyBase.Columns("MeilleurInter6")
            Me.columnMeilleurInter7 = MyBase.Columns("MeilleurInter7")
            Me.columnMeilleurInter8 = MyBase.Columns("MeilleurInter8")
            Me.columnMeilleurInter9 = MyBase.Columns("MeilleurInter9")
            Me.columnMeilleurInter10 = MyBase.Columns("MeilleurInter10")
            Me.columnAuTourMeilleurInter1 = MyBase.Columns("AuTourMeilleurInter1")
            Me.columnAuTourMeilleurInter2 = MyBase.Columns("AuTourMeilleurInter2")
            Me.columnAuTourMeilleurInter3 = MyBase.Columns("AuTourMeilleurInter3")
            Me.columnAuTourMeilleurInter4 = MyBase.Columns("AuTourMeilleurInter4")
            Me.columnAuTourMeilleurInter5 = MyBase.Columns("AuTourMeilleurInter5")
            Me.columnAuTourMeilleurInter6 = MyBase.Columns("AuTourMeilleurInter6")
            Me.columnAuTourMeilleurInter7 = MyBase.Columns("AuTourMeilleurInter7")
            Me.columnAuTourMeilleurInter8 = MyBase.Columns("AuTourMeilleurInter8")
            Me.columnAuTourMeilleurInter9 = MyBase.Columns("AuTourMeilleurInter9")
            Me.columnAuTourMeilleurInter10 = MyBase.Columns("AuTourMeilleurInter10")
            Me.columnInterMT1 = MyBase.Columns("InterMT1")
            Me.columnInterMT2 = MyBase.Columns("InterMT2")
            Me.columnInterMT3 = MyBase.Columns("InterMT3")
            Me.columnInterMT4 = MyBase.Columns("InterMT4")
            Me.columnInterMT5 = MyBase.Columns("InterMT5")
            Me.columnInterMT6 = MyBase.Columns("InterMT6")
            Me.columnInterMT7 = MyBase.Columns("InterMT7")
            Me.columnInterMT8 = MyBase.Columns("InterMT8")
            Me.columnInterMT9 = MyBase.Columns("InterMT9")
            Me.columnInterMT10 = MyBase.Columns("InterMT10")
            Me.columnResetInter = MyBase.Columns("ResetInter")
            Me.columnTempsIdeal = MyBase.Columns("TempsIdeal")
            Me.columnEcartMeilleurTour = MyBase.Columns("EcartMeilleurTour")
            Me.columnTpsCumulePassage = MyBase.Columns("TpsCumulePassage")
            Me.columnIndexChronometre = MyBase.Columns("IndexChronometre")
            Me.columnCanal = MyBase.Columns("Canal")
            Me.columnNouveauPassage = MyBase.Columns("NouveauPassage")
            Me.columnOledEcartPrec = MyBase.Columns("OledEcartPrec")
            Me.columnOledEcartSuiv = MyBase.Columns("OledEcartSuiv")
            Me.columnDistanceDepart = MyBase.Columns("DistanceDepart")
            Me.columnDistanceTour = MyBase.Columns("DistanceTour")
            Me.columnDistanceFinale = MyBase.Columns("DistanceFinale")
            Me.columnDistanceParcourue = MyBase.Columns("DistanceParcourue")
            Me.columnHeureMeilleurTour = MyBase.Columns("HeureMeilleurTour")
            Me.columnHeureMeilleurTour2e = MyBase.Columns("HeureMeilleurTour2e")
            Me.columnHeureMeilleurTour3e = MyBase.Columns("HeureMeilleurTour3e")
            Me.columnTpsTour1 = MyBase.Columns("TpsTour1")
            Me.columnTpsTour2 = MyBase.Columns("TpsTour2")
            Me.columnTpsTour3 = MyBase.Columns("TpsTour3")
            Me.columnTpsTour4 = MyBase.Columns("TpsTour4")
            Me.columnTpsTour5 = MyBase.Columns("TpsTour5")
            Me.columnTpsTour6 = MyBase.Columns("TpsTour6")
            Me.columnTpsTour7 = MyBase.Columns("TpsTour7")
            Me.columnTpsTour8 = MyBase.Columns("TpsTour8")
            Me.columnTpsTour9 = MyBase.Columns("TpsTour9")
            Me.columnTpsTour10 = MyBase.Columns("TpsTour10")
            Me.columnTpsTour11 = MyBase.Columns("TpsTour11")
            Me.columnTpsTour12 = MyBase.Columns("TpsTour12")
            Me.columnPiste = MyBase.Columns("Piste")
            Me.columnMeilleurTourCoursePrec = MyBase.Columns("MeilleurTourCoursePrec")
            Me.columnCompteur1 = MyBase.Columns("Compteur1")
            Me.columnCompteur2 = MyBase.Columns("Compteur2")
            Me.columnCompteur3 = MyBase.Columns("Compteur3")
            Me.columnPositionInter = MyBase.Columns("PositionInter")
            Me.columnPositionInterCategorie = MyBase.Columns("PositionInterCategorie")
            Me.columnPositionInterSauv = MyBase.Columns("PositionInterSauv")
            Me.columnPositionInterPrec = MyBase.Columns("PositionInterPrec")
            Me.columnTpsCumuleInter = MyBase.Columns("TpsCumuleInter")
            Me.columnNbTourInter = MyBase.Columns("NbTourInter")
            Me.columnTpsPrecision = MyBase.Columns("TpsPrecision")
            Me.columnPenaliteBoucle = MyBase.Columns("PenaliteBoucle")
            Me.columnPiloteActifSortieStand = MyBase.Columns("PiloteActifSortieStand")
            Me.columnTpsPistePiloteActif = MyBase.Columns("TpsPistePiloteActif")
            Me.columnSortieStandPiloteActif = MyBase.Columns("SortieStandPiloteActif")
            Me.columnMeilleurTour1 = MyBase.Columns("MeilleurTour1")
            Me.columnMeilleurTour2 = MyBase.Columns("MeilleurTour2")
            Me.columnMeilleurTour3 = MyBase.Columns("MeilleurTour3")
            Me.columnMeilleurTour4 = MyBase.Columns("MeilleurTour4")
            Me.columnMeilleurTour5 = MyBase.Columns("MeilleurTour5")
            Me.columnMeilleurTour6 = MyBase.Columns("MeilleurTour6")
            Me.columnMeilleurTour7 = MyBase.Columns("MeilleurTour7")
            Me.columnMeilleurTour8 = MyBase.Columns("MeilleurTour8")
            Me.columnAuTourMeilleurTour1 = MyBase.Columns("AuTourMeilleurTour1")
            Me.columnAuTourMeilleurTour2 = MyBase.Columns("AuTourMeilleurTour2")
            Me.columnAuTourMeilleurTour3 = MyBase.Columns("AuTourMeilleurTour3")
            Me.columnAuTourMeilleurTour4 = MyBase.Columns("AuTourMeilleurTour4")
            Me.columnAuTourMeilleurTour5 = MyBase.Columns("AuTourMeilleurTour5")
            Me.columnAuTourMeilleurTour6 = MyBase.Columns("AuTourMeilleurTour6")
            Me.columnAuTourMeilleurTour7 = MyBase.Columns("AuTourMeilleurTour7")
            Me.columnAuTourMeilleurTour8 = MyBase.Columns("AuTourMeilleurTour8")
            Me.columnEcart1erCategorie = MyBase.Columns("Ecart1erCategorie")
            Me.columnEcartPrecCategorie = MyBase.Columns("EcartPrecCategorie")
            Me.columnEcartCategorie = MyBase.Columns("EcartCategorie")
            Me.columnBoucleJoker = MyBase.Columns("BoucleJoker")
        End Sub
        
    End Class
    
End Class
