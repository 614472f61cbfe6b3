Partial Public Class DataSetElite
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ConcurentsDataTable
        Inherits Global.System.Data.TypedTableBase(Of ConcurentsRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TR6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTR6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TR7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTR7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TR8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTR8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TR9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTR9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nom1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNom1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nom2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNom2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nom3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNom3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nom4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNom4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nom5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNom5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nom6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNom6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nom7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNom7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nom8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNom8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Licence1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnLicence1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Licence2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnLicence2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Licence3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnLicence3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Licence4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnLicence4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Licence5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnLicence5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Licence6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnLicence6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Licence7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnLicence7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Licence8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnLicence8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nationalite1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNationalite1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nationalite2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNationalite2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nationalite3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNationalite3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nationalite4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNationalite4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nationalite5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNationalite5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nationalite6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNationalite6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nationalite7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNationalite7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Nationalite8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNationalite8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OLEDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOLED
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DisplayRankingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDisplayRanking
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PenaliteTpsCumuleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPenaliteTpsCumule
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PenaliteNbTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPenaliteNbTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PenaliteMeilleurTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPenaliteMeilleurTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PenalitePointsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPenalitePoints
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TotalTpsCumuleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalTpsCumule
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TotalNbTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalNbTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TotalMeilleurTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalMeilleurTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TotalPointsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalPoints
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PenalitePositionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPenalitePosition
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CommentaireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCommentaire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PositionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPosition
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Position2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPosition2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Position3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPosition3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PositionCategorieColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPositionCategorie
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PositionSauvColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPositionSauv
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PositionTourPrecColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPositionTourPrec
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PositionDepartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPositionDepart
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsCumuleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsCumule
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsCumuleReelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsCumuleReel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsDepartDecaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsDepartDecale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NbTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNbTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PiloteMeilleurTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPiloteMeilleurTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurTour2eColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurTour2e
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTour2eColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTour2e
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PiloteMeilleurTour2eColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPiloteMeilleurTour2e
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurTour3eColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurTour3e
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTour3eColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTour3e
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PiloteMeilleurTour3eColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPiloteMeilleurTour3e
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TempsTournantColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTempsTournant
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VitesseMeilleurColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVitesseMeilleur
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VitesseMoyTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVitesseMoyTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VitesseMoyTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVitesseMoyTotal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DistanceTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDistanceTotal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FlagDiversColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFlagDivers
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PointsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPoints
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TourDepuisStandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTourDepuisStand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NbStandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNbStand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EntreeStandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntreeStand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SortieStandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSortieStand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsStandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsStand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsPisteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsPiste
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTotalStandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTotalStand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Ecart1erColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEcart1er
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EcartPrecColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEcartPrec
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EcartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEcart
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StatutColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatut
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StatutMasquerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatutMasquer
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StatutManuelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatutManuel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DrapeauDamierColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDrapeauDamier
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NonIdentifierColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNonIdentifier
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AjoutAutomatiqueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAjoutAutomatique
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PiloteActifColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPiloteActif
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TempsMaximumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTempsMaximum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HoraireDepartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHoraireDepart
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HoraireTempsDecaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHoraireTempsDecale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NbTourFaireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNbTourFaire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MoyenneMeilleurTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoyenneMeilleurTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NbMeilleurTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNbMeilleurTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DistanceTotalFaireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDistanceTotalFaire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo12
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo13
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo14
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info15Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo15
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info16Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo16
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info17Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo17
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo18
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info19Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo19
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info20Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo20
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info21Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo21
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info22Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo22
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info23Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo23
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info24Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo24
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info25Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo25
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info26Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo26
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info27Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo27
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info28Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo28
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info29Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo29
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info30Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo30
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info31Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo31
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info32Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo32
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info33Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo33
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info34Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo34
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info35Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo35
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info36Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo36
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info37Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo37
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info38Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo38
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info39Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo39
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info40Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo40
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info41Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo41
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info42Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo42
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info43Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo43
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info44Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo44
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Info45Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInfo45
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Inter1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInter1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Inter2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInter2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Inter3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInter3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Inter4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInter4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Inter5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInter5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Inter6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInter6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Inter7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInter7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Inter8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInter8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Inter9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInter9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Inter10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInter10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurInter1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurInter1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurInter2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurInter2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurInter3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurInter3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurInter4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurInter4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurInter5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurInter5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurInter6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurInter6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurInter7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurInter7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurInter8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurInter8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurInter9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurInter9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurInter10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurInter10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurInter1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurInter1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurInter2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurInter2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurInter3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurInter3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurInter4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurInter4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurInter5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurInter5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurInter6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurInter6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurInter7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurInter7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurInter8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurInter8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurInter9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurInter9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurInter10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurInter10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InterMT1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterMT1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InterMT2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterMT2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InterMT3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterMT3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InterMT4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterMT4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InterMT5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterMT5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InterMT6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterMT6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InterMT7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterMT7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InterMT8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterMT8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InterMT9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterMT9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InterMT10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterMT10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ResetInterColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResetInter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TempsIdealColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTempsIdeal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EcartMeilleurTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEcartMeilleurTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsCumulePassageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsCumulePassage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IndexChronometreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIndexChronometre
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CanalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCanal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NouveauPassageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNouveauPassage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OledEcartPrecColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOledEcartPrec
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OledEcartSuivColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOledEcartSuiv
            End Get
        End Property
    End Class
    
End Class
