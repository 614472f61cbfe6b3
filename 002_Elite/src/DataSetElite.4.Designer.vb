Option Strict Off
Option Explicit On

Partial Public Class DataSetElite
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ConcurentsRow
        Inherits Global.System.Data.DataRow
        
        Private tableConcurents As ConcurentsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vehicule() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.VehiculeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Vehicule' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.VehiculeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RespEquipe() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.RespEquipeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'RespEquipe' dans la table 'Concurents' est DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.RespEquipeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Pneus() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PneusColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Pneus' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PneusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Sponsors() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.SponsorsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Sponsors' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.SponsorsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Perso1() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Perso1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Perso1' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Perso1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Perso2() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Perso2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Perso2' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Perso2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Perso3() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Perso3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Perso3' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Perso3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Perso4() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Perso4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Perso4' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Perso4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Perso5() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Perso5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Perso5' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Perso5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Perso6() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Perso6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Perso6' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Perso6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TR1() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TR1Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TR1' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TR1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TR3() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TR3Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TR3' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TR3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TR2() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TR2Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TR2' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TR2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TR4() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TR4Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TR4' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TR4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TR5() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TR5Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TR5' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TR5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TR6() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TR6Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TR6' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TR6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TR7() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TR7Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TR7' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TR7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TR8() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TR8Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TR8' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TR8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TR9() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TR9Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TR9' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TR9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nom1() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nom1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nom1' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nom1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nom2() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nom2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nom2' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nom2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nom3() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nom3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nom3' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nom3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nom4() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nom4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nom4' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nom4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nom5() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nom5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nom5' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nom5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nom6() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nom6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nom6' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nom6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nom7() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nom7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nom7' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nom7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nom8() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nom8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nom8' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nom8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Licence1() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Licence1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Licence1' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Licence1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Licence2() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Licence2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Licence2' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Licence2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Licence3() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Licence3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Licence3' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Licence3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Licence4() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Licence4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Licence4' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Licence4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Licence5() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Licence5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Licence5' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Licence5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Licence6() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Licence6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Licence6' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Licence6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Licence7() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Licence7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Licence7' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Licence7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Licence8() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Licence8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Licence8' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Licence8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nationalite1() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nationalite1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nationalite1' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nationalite1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nationalite2() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nationalite2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nationalite2' dans la table 'Concurents' est DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nationalite2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nationalite3() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nationalite3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nationalite3' dans la table 'Concurents' est DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nationalite3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nationalite4() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nationalite4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nationalite4' dans la table 'Concurents' est DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nationalite4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nationalite5() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nationalite5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nationalite5' dans la table 'Concurents' est DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nationalite5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nationalite6() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nationalite6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nationalite6' dans la table 'Concurents' est DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nationalite6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nationalite7() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nationalite7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nationalite7' dans la table 'Concurents' est DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nationalite7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nationalite8() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Nationalite8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nationalite8' dans la table 'Concurents' est DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Nationalite8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OLED() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.OLEDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'OLED' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.OLEDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DisplayRanking() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.DisplayRankingColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'DisplayRanking' dans la table 'Concurents' est DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.DisplayRankingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PenaliteTpsCumule() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PenaliteTpsCumuleColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PenaliteTpsCumule' dans la table 'Concurents' est DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PenaliteTpsCumuleColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
