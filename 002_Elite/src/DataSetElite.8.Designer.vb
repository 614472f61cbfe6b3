Option Strict Off
Option Explicit On

Partial Public Class DataSetElite
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ConcurentsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurInter10() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurInter10Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurInter10' dans la table 'Concurents' est DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurInter10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InterMT1() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.InterMT1Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'InterMT1' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.InterMT1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InterMT2() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.InterMT2Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'InterMT2' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.InterMT2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InterMT3() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.InterMT3Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'InterMT3' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.InterMT3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InterMT4() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.InterMT4Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'InterMT4' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.InterMT4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InterMT5() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.InterMT5Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'InterMT5' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.InterMT5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InterMT6() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.InterMT6Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'InterMT6' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.InterMT6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InterMT7() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.InterMT7Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'InterMT7' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.InterMT7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InterMT8() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.InterMT8Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'InterMT8' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.InterMT8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InterMT9() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.InterMT9Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'InterMT9' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.InterMT9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InterMT10() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.InterMT10Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'InterMT10' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.InterMT10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ResetInter() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.ResetInterColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'ResetInter' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.ResetInterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TempsIdeal() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TempsIdealColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TempsIdeal' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TempsIdealColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EcartMeilleurTour() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.EcartMeilleurTourColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'EcartMeilleurTour' dans la table 'Concurents' est DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.EcartMeilleurTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsCumulePassage() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsCumulePassageColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsCumulePassage' dans la table 'Concurents' est DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsCumulePassageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IndexChronometre() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.IndexChronometreColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'IndexChronometre' dans la table 'Concurents' est DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.IndexChronometreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Canal() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.CanalColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Canal' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.CanalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NouveauPassage() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.NouveauPassageColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NouveauPassage' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.NouveauPassageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OledEcartPrec() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.OledEcartPrecColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'OledEcartPrec' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.OledEcartPrecColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OledEcartSuiv() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.OledEcartSuivColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'OledEcartSuiv' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.OledEcartSuivColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DistanceDepart() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.DistanceDepartColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'DistanceDepart' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.DistanceDepartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DistanceTour() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.DistanceTourColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'DistanceTour' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.DistanceTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DistanceFinale() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.DistanceFinaleColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'DistanceFinale' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.DistanceFinaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DistanceParcourue() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.DistanceParcourueColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'DistanceParcourue' dans la table 'Concurents' est DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.DistanceParcourueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HeureMeilleurTour() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.HeureMeilleurTourColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'HeureMeilleurTour' dans la table 'Concurents' est DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.HeureMeilleurTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HeureMeilleurTour2e() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.HeureMeilleurTour2eColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'HeureMeilleurTour2e' dans la table 'Concurents' est DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.HeureMeilleurTour2eColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HeureMeilleurTour3e() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.HeureMeilleurTour3eColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'HeureMeilleurTour3e' dans la table 'Concurents' est DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.HeureMeilleurTour3eColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTour1() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTour1Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTour1' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTour1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTour2() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTour2Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTour2' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTour2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTour3() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTour3Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTour3' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTour3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTour4() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTour4Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTour4' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTour4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTour5() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTour5Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTour5' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTour5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTour6() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTour6Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTour6' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTour6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTour7() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTour7Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTour7' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTour7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTour8() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTour8Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTour8' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTour8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTour9() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTour9Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTour9' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTour9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTour10() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTour10Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTour10' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTour10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTour11() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTour11Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTour11' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTour11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsTour12() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsTour12Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsTour12' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsTour12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Piste() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PisteColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Piste' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PisteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurTourCoursePrec() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurTourCoursePrecColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurTourCoursePrec' dans la table 'Concurents' est DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurTourCoursePrecColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Compteur1() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Compteur1Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Compteur1' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Compteur1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Compteur2() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Compteur2Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Compteur2' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Compteur2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Compteur3() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Compteur3Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Compteur3' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Compteur3Column) = value
            End Set
        End Property
        
    End Class
    
End Class
