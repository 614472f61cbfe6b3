Option Strict Off
Option Explicit On

Partial Public Class DataSetElite
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ConcurentsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Ecart1er() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Ecart1erColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Ecart1er' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Ecart1erColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EcartPrec() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.EcartPrecColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'EcartPrec' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.EcartPrecColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Ecart() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.EcartColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Ecart' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.EcartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Statut() As Short
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.StatutColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Statut' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.StatutColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property StatutMasquer() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.StatutMasquerColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'StatutMasquer' dans la table 'Concurents' est DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.StatutMasquerColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property StatutManuel() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.StatutManuelColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'StatutManuel' dans la table 'Concurents' est DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.StatutManuelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DrapeauDamier() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.DrapeauDamierColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'DrapeauDamier' dans la table 'Concurents' est DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.DrapeauDamierColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NonIdentifier() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.NonIdentifierColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NonIdentifier' dans la table 'Concurents' est DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.NonIdentifierColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AjoutAutomatique() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AjoutAutomatiqueColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AjoutAutomatique' dans la table 'Concurents' est DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AjoutAutomatiqueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PiloteActif() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PiloteActifColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PiloteActif' dans la table 'Concurents' est DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PiloteActifColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TempsMaximum() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TempsMaximumColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TempsMaximum' dans la table 'Concurents' est DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TempsMaximumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HoraireDepart() As Date
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.HoraireDepartColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'HoraireDepart' dans la table 'Concurents' est DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.HoraireDepartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HoraireTempsDecale() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.HoraireTempsDecaleColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'HoraireTempsDecale' dans la table 'Concurents' est D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.HoraireTempsDecaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NbTourFaire() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.NbTourFaireColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NbTourFaire' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.NbTourFaireColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MoyenneMeilleurTour() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MoyenneMeilleurTourColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MoyenneMeilleurTour' dans la table 'Concurents' est D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MoyenneMeilleurTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NbMeilleurTour() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.NbMeilleurTourColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NbMeilleurTour' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.NbMeilleurTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DistanceTotalFaire() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.DistanceTotalFaireColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'DistanceTotalFaire' dans la table 'Concurents' est DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.DistanceTotalFaireColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info1() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info1' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info2() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info2' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info3() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info3' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info4() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info4' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info5() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info5' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info6() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info6' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info7() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info7' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info8() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info8' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info9() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info9' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info10() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info10' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info11() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info11' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info12() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info12' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info13() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info13' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info14() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info14' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info15() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info15' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info16() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info16' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info17() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info17' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info18() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info18' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info19() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info19' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info20() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info20' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info21() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info21' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info22() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info22' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info23() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info23' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info24() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info24' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info25() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info25' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info26() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info26' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info27() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info27' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info28() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info28' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info29() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info29' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info29Column) = value
            End Set
        End Property
        
    End Class
End Class
