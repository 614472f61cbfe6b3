Option Strict Off
Option Explicit On

Partial Public Class DataSetElite
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ConcurentsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info30() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info30' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info31() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info31Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info31' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info31Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info32() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info32Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info32' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info32Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info33() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info33Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info33' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info33Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info34() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info34Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info34' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info34Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info35() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info35Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info35' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info35Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info36() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info36Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info36' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info36Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info37() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info37Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info37' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info37Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info38() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info38Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info38' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info38Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info39() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info39Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info39' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info39Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info40() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info40Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info40' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info40Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info41() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info41Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info41' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info41Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info42() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info42Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info42' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info42Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info43() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info43Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info43' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info43Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info44() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info44Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info44' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info44Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Info45() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Info45Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Info45' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Info45Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inter1() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Inter1Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Inter1' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Inter1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inter2() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Inter2Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Inter2' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Inter2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inter3() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Inter3Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Inter3' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Inter3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inter4() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Inter4Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Inter4' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Inter4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inter5() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Inter5Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Inter5' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Inter5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inter6() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Inter6Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Inter6' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Inter6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inter7() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Inter7Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Inter7' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Inter7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inter8() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Inter8Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Inter8' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Inter8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inter9() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Inter9Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Inter9' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Inter9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inter10() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Inter10Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Inter10' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Inter10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurInter1() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurInter1Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurInter1' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurInter1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurInter2() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurInter2Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurInter2' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurInter2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurInter3() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurInter3Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurInter3' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurInter3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurInter4() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurInter4Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurInter4' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurInter4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurInter5() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurInter5Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurInter5' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurInter5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurInter6() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurInter6Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurInter6' dans la table 'Concurents' est DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurInter6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurInter7() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurInter7Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurInter7' dans la table 'Concurents' est DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurInter7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurInter8() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurInter8Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurInter8' dans la table 'Concurents' est DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurInter8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurInter9() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurInter9Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurInter9' dans la table 'Concurents' est DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurInter9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurInter10() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurInter10Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurInter10' dans la table 'Concurents' est DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurInter10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurInter1() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurInter1Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurInter1' dans la table 'Concurents' est"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurInter1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurInter2() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurInter2Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurInter2' dans la table 'Concurents' est"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurInter2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurInter3() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurInter3Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurInter3' dans la table 'Concurents' est"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurInter3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurInter4() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurInter4Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurInter4' dans la table 'Concurents' est"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurInter4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurInter5() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurInter5Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurInter5' dans la table 'Concurents' est"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurInter5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurInter6() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurInter6Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurInter6' dans la table 'Concurents' est"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurInter6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurInter7() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurInter7Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurInter7' dans la table 'Concurents' est"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurInter7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurInter8() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurInter8Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurInter8' dans la table 'Concurents' est"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurInter8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurInter9() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurInter9Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurInter9' dans la table 'Concurents' est"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurInter9Column) = value
            End Set
        End Property
        
    End Class
    
End Class
