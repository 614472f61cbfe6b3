Option Strict Off
Option Explicit On

Partial Public Class DataSetElite
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ConcurentsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PenaliteNbTour() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PenaliteNbTourColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PenaliteNbTour' dans la table 'Concurents' est DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PenaliteNbTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PenaliteMeilleurTour() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PenaliteMeilleurTourColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PenaliteMeilleurTour' dans la table 'Concurents' es"& _ 
                            "t DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PenaliteMeilleurTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PenalitePoints() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PenalitePointsColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PenalitePoints' dans la table 'Concurents' est DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PenalitePointsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TotalTpsCumule() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TotalTpsCumuleColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TotalTpsCumule' dans la table 'Concurents' est DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TotalTpsCumuleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TotalNbTour() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TotalNbTourColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TotalNbTour' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TotalNbTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TotalMeilleurTour() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TotalMeilleurTourColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TotalMeilleurTour' dans la table 'Concurents' est DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TotalMeilleurTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TotalPoints() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TotalPointsColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TotalPoints' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TotalPointsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PenalitePosition() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PenalitePositionColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PenalitePosition' dans la table 'Concurents' est DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PenalitePositionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Commentaire() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.CommentaireColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Commentaire' dans la table 'Concurents' est DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.CommentaireColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Position() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PositionColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Position' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PositionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Position2() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Position2Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Position2' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Position2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Position3() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Position3Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Position3' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Position3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PositionCategorie() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PositionCategorieColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PositionCategorie' dans la table 'Concurents' est DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PositionCategorieColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PositionSauv() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PositionSauvColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PositionSauv' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PositionSauvColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PositionTourPrec() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PositionTourPrecColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PositionTourPrec' dans la table 'Concurents' est DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PositionTourPrecColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PositionDepart() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PositionDepartColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PositionDepart' dans la table 'Concurents' est DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PositionDepartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsCumule() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsCumuleColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsCumule' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsCumuleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsCumuleReel() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsCumuleReelColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsCumuleReel' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsCumuleReelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsDepartDecale() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsDepartDecaleColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsDepartDecale' dans la table 'Concurents' est DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsDepartDecaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NbTour() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.NbTourColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NbTour' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.NbTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurTour() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurTourColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurTour' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTour() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTour' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PiloteMeilleurTour() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PiloteMeilleurTourColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PiloteMeilleurTour' dans la table 'Concurents' est DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PiloteMeilleurTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurTour2e() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurTour2eColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurTour2e' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurTour2eColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTour2e() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTour2eColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTour2e' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTour2eColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PiloteMeilleurTour2e() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PiloteMeilleurTour2eColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PiloteMeilleurTour2e' dans la table 'Concurents' est DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PiloteMeilleurTour2eColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurTour3e() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurTour3eColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurTour3e' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurTour3eColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTour3e() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTour3eColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTour3e' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTour3eColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PiloteMeilleurTour3e() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PiloteMeilleurTour3eColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PiloteMeilleurTour3e' dans la table 'Concurents' est DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PiloteMeilleurTour3eColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTour() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTourColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTour' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TempsTournant() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TempsTournantColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TempsTournant' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TempsTournantColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VitesseMeilleur() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.VitesseMeilleurColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'VitesseMeilleur' dans la table 'Concurents' est DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.VitesseMeilleurColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VitesseMoyTour() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.VitesseMoyTourColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'VitesseMoyTour' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.VitesseMoyTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VitesseMoyTotal() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.VitesseMoyTotalColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'VitesseMoyTotal' dans la table 'Concurents' est DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.VitesseMoyTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DistanceTotal() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.DistanceTotalColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'DistanceTotal' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.DistanceTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FlagDivers() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.FlagDiversColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'FlagDivers' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.FlagDiversColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Points() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PointsColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Points' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PointsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TourDepuisStand() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TourDepuisStandColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TourDepuisStand' dans la table 'Concurents' est DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TourDepuisStandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NbStand() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.NbStandColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NbStand' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.NbStandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EntreeStand() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.EntreeStandColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'EntreeStand' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.EntreeStandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SortieStand() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.SortieStandColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'SortieStand' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.SortieStandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsStand() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsStandColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsStand' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsStandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsPiste() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsPisteColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsPiste' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsPisteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTotalStand() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTotalStandColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTotalStand' dans la table 'Concurents' est DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTotalStandColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
