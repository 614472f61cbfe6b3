Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''Données du module contrôle horaire (CH) d'une course d'enduro ou de rallye : paramètres,
'''configuration par catégorie (CH, temps impartis, spéciales), passages aux CH, faux départs,
'''résultats, neutralisations et pénalités. Enregistré en XML à côté de la course
'''(Lire, Ecrire et ObtenirFichierCH en fin de fichier).
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class DataSetCH
    Inherits Global.System.Data.DataSet
    
    Private tableParametres As ParametresDataTable
    
    Private tableConfigCH As ConfigCHDataTable
    
    Private tableTempsCH As TempsCHDataTable
    
    Private tableSpecialesCH As SpecialesCHDataTable
    
    Private tablePassageCH As PassageCHDataTable
    
    Private tableFauxDepart As FauxDepartDataTable
    
    Private tableResultat As ResultatDataTable
    
    Private tableNeutralisation As NeutralisationDataTable
    
    Private tablePenalite As PenaliteDataTable
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public ReadOnly Property Parametres() As ParametresDataTable
        Get
            Return Me.tableParametres
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public ReadOnly Property ConfigCH() As ConfigCHDataTable
        Get
            Return Me.tableConfigCH
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public ReadOnly Property TempsCH() As TempsCHDataTable
        Get
            Return Me.tableTempsCH
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public ReadOnly Property SpecialesCH() As SpecialesCHDataTable
        Get
            Return Me.tableSpecialesCH
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public ReadOnly Property PassageCH() As PassageCHDataTable
        Get
            Return Me.tablePassageCH
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public ReadOnly Property FauxDepart() As FauxDepartDataTable
        Get
            Return Me.tableFauxDepart
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public ReadOnly Property Resultat() As ResultatDataTable
        Get
            Return Me.tableResultat
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public ReadOnly Property Neutralisation() As NeutralisationDataTable
        Get
            Return Me.tableNeutralisation
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public ReadOnly Property Penalite() As PenaliteDataTable
        Get
            Return Me.tablePenalite
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DataSetCH = CType(MyBase.Clone,DataSetCH)
        cln.InitVars
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        Me.tableParametres = CType(MyBase.Tables("Parametres"),ParametresDataTable)
        If (Not (Me.tableParametres) Is Nothing) Then
            Me.tableParametres.InitVars
        End If
        Me.tableConfigCH = CType(MyBase.Tables("ConfigCH"),ConfigCHDataTable)
        If (Not (Me.tableConfigCH) Is Nothing) Then
            Me.tableConfigCH.InitVars
        End If
        Me.tableTempsCH = CType(MyBase.Tables("TempsCH"),TempsCHDataTable)
        If (Not (Me.tableTempsCH) Is Nothing) Then
            Me.tableTempsCH.InitVars
        End If
        Me.tableSpecialesCH = CType(MyBase.Tables("SpecialesCH"),SpecialesCHDataTable)
        If (Not (Me.tableSpecialesCH) Is Nothing) Then
            Me.tableSpecialesCH.InitVars
        End If
        Me.tablePassageCH = CType(MyBase.Tables("PassageCH"),PassageCHDataTable)
        If (Not (Me.tablePassageCH) Is Nothing) Then
            Me.tablePassageCH.InitVars
        End If
        Me.tableFauxDepart = CType(MyBase.Tables("FauxDepart"),FauxDepartDataTable)
        If (Not (Me.tableFauxDepart) Is Nothing) Then
            Me.tableFauxDepart.InitVars
        End If
        Me.tableResultat = CType(MyBase.Tables("Resultat"),ResultatDataTable)
        If (Not (Me.tableResultat) Is Nothing) Then
            Me.tableResultat.InitVars
        End If
        Me.tableNeutralisation = CType(MyBase.Tables("Neutralisation"),NeutralisationDataTable)
        If (Not (Me.tableNeutralisation) Is Nothing) Then
            Me.tableNeutralisation.InitVars
        End If
        Me.tablePenalite = CType(MyBase.Tables("Penalite"),PenaliteDataTable)
        If (Not (Me.tablePenalite) Is Nothing) Then
            Me.tablePenalite.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "DataSetCH"
        Me.Namespace = "http://tempuri.org/DataSetCH.xsd"
        Me.EnforceConstraints = true
        Me.tableParametres = New ParametresDataTable()
        MyBase.Tables.Add(Me.tableParametres)
        Me.tableConfigCH = New ConfigCHDataTable()
        MyBase.Tables.Add(Me.tableConfigCH)
        Me.tableTempsCH = New TempsCHDataTable()
        MyBase.Tables.Add(Me.tableTempsCH)
        Me.tableSpecialesCH = New SpecialesCHDataTable()
        MyBase.Tables.Add(Me.tableSpecialesCH)
        Me.tablePassageCH = New PassageCHDataTable()
        MyBase.Tables.Add(Me.tablePassageCH)
        Me.tableFauxDepart = New FauxDepartDataTable()
        MyBase.Tables.Add(Me.tableFauxDepart)
        Me.tableResultat = New ResultatDataTable()
        MyBase.Tables.Add(Me.tableResultat)
        Me.tableNeutralisation = New NeutralisationDataTable()
        MyBase.Tables.Add(Me.tableNeutralisation)
        Me.tablePenalite = New PenaliteDataTable()
        MyBase.Tables.Add(Me.tablePenalite)
    End Sub
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class ParametresDataTable
        Inherits Global.System.Data.TypedTableBase(Of ParametresRow)
        
        Private columnUtiliserID As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Parametres"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property UtiliserIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUtiliserID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ParametresRow
            Get
                Return CType(Me.Rows(index),ParametresRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddParametresRow(ByVal row As ParametresRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddParametresRow(ByVal UtiliserID As Boolean) As ParametresRow
            Dim rowParametresRow As ParametresRow = CType(Me.NewRow,ParametresRow)
            Dim columnValuesArray() As Object = New Object() {UtiliserID}
            rowParametresRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowParametresRow)
            Return rowParametresRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ParametresDataTable = CType(MyBase.Clone,ParametresDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ParametresDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnUtiliserID = MyBase.Columns("UtiliserID")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnUtiliserID = New Global.System.Data.DataColumn("UtiliserID", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUtiliserID)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewParametresRow() As ParametresRow
            Return CType(Me.NewRow,ParametresRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ParametresRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ParametresRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ParametresRow
        Inherits Global.System.Data.DataRow
        
        Private tableParametres As ParametresDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableParametres = CType(Me.Table,ParametresDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property UtiliserID() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableParametres.UtiliserIDColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'UtiliserID' dans la table 'Parametres' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableParametres.UtiliserIDColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class ConfigCHDataTable
        Inherits Global.System.Data.TypedTableBase(Of ConfigCHRow)
        
        Private columnCategorie As Global.System.Data.DataColumn
        
        Private columnRetardMax As Global.System.Data.DataColumn
        
        Private columnStatutRetardMax As Global.System.Data.DataColumn
        
        Private columnStatutManqueCH As Global.System.Data.DataColumn
        
        Private columnStatutManqueSpeciale As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ConfigCH"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CategorieColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCategorie
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RetardMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRetardMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StatutRetardMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatutRetardMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StatutManqueCHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatutManqueCH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StatutManqueSpecialeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatutManqueSpeciale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ConfigCHRow
            Get
                Return CType(Me.Rows(index),ConfigCHRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddConfigCHRow(ByVal row As ConfigCHRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddConfigCHRow(ByVal Categorie As String, ByVal RetardMax As Integer, ByVal StatutRetardMax As Integer, ByVal StatutManqueCH As Integer, ByVal StatutManqueSpeciale As Integer) As ConfigCHRow
            Dim rowConfigCHRow As ConfigCHRow = CType(Me.NewRow,ConfigCHRow)
            Dim columnValuesArray() As Object = New Object() {Categorie, RetardMax, StatutRetardMax, StatutManqueCH, StatutManqueSpeciale}
            rowConfigCHRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowConfigCHRow)
            Return rowConfigCHRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ConfigCHDataTable = CType(MyBase.Clone,ConfigCHDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ConfigCHDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnCategorie = MyBase.Columns("Categorie")
            Me.columnRetardMax = MyBase.Columns("RetardMax")
            Me.columnStatutRetardMax = MyBase.Columns("StatutRetardMax")
            Me.columnStatutManqueCH = MyBase.Columns("StatutManqueCH")
            Me.columnStatutManqueSpeciale = MyBase.Columns("StatutManqueSpeciale")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnCategorie = New Global.System.Data.DataColumn("Categorie", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategorie)
            Me.columnRetardMax = New Global.System.Data.DataColumn("RetardMax", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRetardMax)
            Me.columnStatutRetardMax = New Global.System.Data.DataColumn("StatutRetardMax", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatutRetardMax)
            Me.columnStatutManqueCH = New Global.System.Data.DataColumn("StatutManqueCH", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatutManqueCH)
            Me.columnStatutManqueSpeciale = New Global.System.Data.DataColumn("StatutManqueSpeciale", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatutManqueSpeciale)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewConfigCHRow() As ConfigCHRow
            Return CType(Me.NewRow,ConfigCHRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ConfigCHRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ConfigCHRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ConfigCHRow
        Inherits Global.System.Data.DataRow
        
        Private tableConfigCH As ConfigCHDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableConfigCH = CType(Me.Table,ConfigCHDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Categorie() As String
            Get
                Try 
                    Return CType(Me(Me.tableConfigCH.CategorieColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Categorie' dans la table 'ConfigCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConfigCH.CategorieColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RetardMax() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConfigCH.RetardMaxColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'RetardMax' dans la table 'ConfigCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConfigCH.RetardMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property StatutRetardMax() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConfigCH.StatutRetardMaxColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'StatutRetardMax' dans la table 'ConfigCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConfigCH.StatutRetardMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property StatutManqueCH() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConfigCH.StatutManqueCHColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'StatutManqueCH' dans la table 'ConfigCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConfigCH.StatutManqueCHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property StatutManqueSpeciale() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConfigCH.StatutManqueSpecialeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'StatutManqueSpeciale' dans la table 'ConfigCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConfigCH.StatutManqueSpecialeColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class TempsCHDataTable
        Inherits Global.System.Data.TypedTableBase(Of TempsCHRow)
        
        Private columnCategorie As Global.System.Data.DataColumn
        
        Private columnCH As Global.System.Data.DataColumn
        
        Private columnTempsMin As Global.System.Data.DataColumn
        
        Private columnAutoriserPointageAvance As Global.System.Data.DataColumn
        
        Private columnBoucleCH As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "TempsCH"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CategorieColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCategorie
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TempsMinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTempsMin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AutoriserPointageAvanceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAutoriserPointageAvance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BoucleCHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBoucleCH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As TempsCHRow
            Get
                Return CType(Me.Rows(index),TempsCHRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddTempsCHRow(ByVal row As TempsCHRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddTempsCHRow(ByVal Categorie As String, ByVal CH As Integer, ByVal TempsMin As Integer, ByVal AutoriserPointageAvance As Boolean, ByVal BoucleCH As Integer) As TempsCHRow
            Dim rowTempsCHRow As TempsCHRow = CType(Me.NewRow,TempsCHRow)
            Dim columnValuesArray() As Object = New Object() {Categorie, CH, TempsMin, AutoriserPointageAvance, BoucleCH}
            rowTempsCHRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowTempsCHRow)
            Return rowTempsCHRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TempsCHDataTable = CType(MyBase.Clone,TempsCHDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TempsCHDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnCategorie = MyBase.Columns("Categorie")
            Me.columnCH = MyBase.Columns("CH")
            Me.columnTempsMin = MyBase.Columns("TempsMin")
            Me.columnAutoriserPointageAvance = MyBase.Columns("AutoriserPointageAvance")
            Me.columnBoucleCH = MyBase.Columns("BoucleCH")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnCategorie = New Global.System.Data.DataColumn("Categorie", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategorie)
            Me.columnCH = New Global.System.Data.DataColumn("CH", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCH)
            Me.columnTempsMin = New Global.System.Data.DataColumn("TempsMin", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTempsMin)
            Me.columnAutoriserPointageAvance = New Global.System.Data.DataColumn("AutoriserPointageAvance", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAutoriserPointageAvance)
            Me.columnBoucleCH = New Global.System.Data.DataColumn("BoucleCH", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBoucleCH)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewTempsCHRow() As TempsCHRow
            Return CType(Me.NewRow,TempsCHRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TempsCHRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TempsCHRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class TempsCHRow
        Inherits Global.System.Data.DataRow
        
        Private tableTempsCH As TempsCHDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTempsCH = CType(Me.Table,TempsCHDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Categorie() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempsCH.CategorieColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Categorie' dans la table 'TempsCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempsCH.CategorieColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CH() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTempsCH.CHColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'CH' dans la table 'TempsCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempsCH.CHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TempsMin() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTempsCH.TempsMinColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TempsMin' dans la table 'TempsCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempsCH.TempsMinColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AutoriserPointageAvance() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableTempsCH.AutoriserPointageAvanceColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AutoriserPointageAvance' dans la table 'TempsCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempsCH.AutoriserPointageAvanceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BoucleCH() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTempsCH.BoucleCHColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'BoucleCH' dans la table 'TempsCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempsCH.BoucleCHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBoucleCHNull() As Boolean
            Return Me.IsNull(Me.tableTempsCH.BoucleCHColumn)
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class SpecialesCHDataTable
        Inherits Global.System.Data.TypedTableBase(Of SpecialesCHRow)
        
        Private columnCategorie As Global.System.Data.DataColumn
        
        Private columnNom As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "SpecialesCH"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CategorieColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCategorie
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NomColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNom
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As SpecialesCHRow
            Get
                Return CType(Me.Rows(index),SpecialesCHRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddSpecialesCHRow(ByVal row As SpecialesCHRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddSpecialesCHRow(ByVal Categorie As String, ByVal Nom As String) As SpecialesCHRow
            Dim rowSpecialesCHRow As SpecialesCHRow = CType(Me.NewRow,SpecialesCHRow)
            Dim columnValuesArray() As Object = New Object() {Categorie, Nom}
            rowSpecialesCHRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowSpecialesCHRow)
            Return rowSpecialesCHRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SpecialesCHDataTable = CType(MyBase.Clone,SpecialesCHDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SpecialesCHDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnCategorie = MyBase.Columns("Categorie")
            Me.columnNom = MyBase.Columns("Nom")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnCategorie = New Global.System.Data.DataColumn("Categorie", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategorie)
            Me.columnNom = New Global.System.Data.DataColumn("Nom", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNom)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewSpecialesCHRow() As SpecialesCHRow
            Return CType(Me.NewRow,SpecialesCHRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SpecialesCHRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SpecialesCHRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class SpecialesCHRow
        Inherits Global.System.Data.DataRow
        
        Private tableSpecialesCH As SpecialesCHDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSpecialesCH = CType(Me.Table,SpecialesCHDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Categorie() As String
            Get
                Try 
                    Return CType(Me(Me.tableSpecialesCH.CategorieColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Categorie' dans la table 'SpecialesCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSpecialesCH.CategorieColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nom() As String
            Get
                Try 
                    Return CType(Me(Me.tableSpecialesCH.NomColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nom' dans la table 'SpecialesCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSpecialesCH.NomColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class PassageCHDataTable
        Inherits Global.System.Data.TypedTableBase(Of PassageCHRow)
        
        Private columnId As Global.System.Data.DataColumn
        
        Private columnCH As Global.System.Data.DataColumn
        
        Private columnHeureReelle As Global.System.Data.DataColumn
        
        Private columnIdConcurrent As Global.System.Data.DataColumn
        
        Private columnHeureDepart As Global.System.Data.DataColumn
        
        Private columnHeureTheorique As Global.System.Data.DataColumn
        
        Private columnHeureIdeale As Global.System.Data.DataColumn
        
        Private columnPenaliteCH As Global.System.Data.DataColumn
        
        Private columnNeutralisationCH As Global.System.Data.DataColumn
        
        Private columnBoucleCH As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "PassageCH"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HeureReelleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHeureReelle
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IdConcurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdConcurrent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HeureDepartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHeureDepart
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HeureTheoriqueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHeureTheorique
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HeureIdealeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHeureIdeale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PenaliteCHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPenaliteCH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NeutralisationCHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNeutralisationCH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BoucleCHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBoucleCH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As PassageCHRow
            Get
                Return CType(Me.Rows(index),PassageCHRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddPassageCHRow(ByVal row As PassageCHRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PassageCHDataTable = CType(MyBase.Clone,PassageCHDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New PassageCHDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnId = MyBase.Columns("Id")
            Me.columnCH = MyBase.Columns("CH")
            Me.columnHeureReelle = MyBase.Columns("HeureReelle")
            Me.columnIdConcurrent = MyBase.Columns("IdConcurrent")
            Me.columnHeureDepart = MyBase.Columns("HeureDepart")
            Me.columnHeureTheorique = MyBase.Columns("HeureTheorique")
            Me.columnHeureIdeale = MyBase.Columns("HeureIdeale")
            Me.columnPenaliteCH = MyBase.Columns("PenaliteCH")
            Me.columnNeutralisationCH = MyBase.Columns("NeutralisationCH")
            Me.columnBoucleCH = MyBase.Columns("BoucleCH")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnId = New Global.System.Data.DataColumn("Id", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnId)
            Me.columnCH = New Global.System.Data.DataColumn("CH", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCH)
            Me.columnHeureReelle = New Global.System.Data.DataColumn("HeureReelle", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHeureReelle)
            Me.columnIdConcurrent = New Global.System.Data.DataColumn("IdConcurrent", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdConcurrent)
            Me.columnHeureDepart = New Global.System.Data.DataColumn("HeureDepart", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHeureDepart)
            Me.columnHeureTheorique = New Global.System.Data.DataColumn("HeureTheorique", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHeureTheorique)
            Me.columnHeureIdeale = New Global.System.Data.DataColumn("HeureIdeale", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHeureIdeale)
            Me.columnPenaliteCH = New Global.System.Data.DataColumn("PenaliteCH", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPenaliteCH)
            Me.columnNeutralisationCH = New Global.System.Data.DataColumn("NeutralisationCH", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNeutralisationCH)
            Me.columnBoucleCH = New Global.System.Data.DataColumn("BoucleCH", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBoucleCH)
            Me.columnIdConcurrent.DefaultValue = CType(Global.System.Guid.Empty,Global.System.Guid)
            Me.columnPenaliteCH.DefaultValue = CType(0,Integer)
            Me.columnNeutralisationCH.DefaultValue = CType(0,Integer)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewPassageCHRow() As PassageCHRow
            Return CType(Me.NewRow,PassageCHRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PassageCHRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PassageCHRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class PassageCHRow
        Inherits Global.System.Data.DataRow
        
        Private tablePassageCH As PassageCHDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablePassageCH = CType(Me.Table,PassageCHDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Id() As String
            Get
                Try 
                    Return CType(Me(Me.tablePassageCH.IdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Id' dans la table 'PassageCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePassageCH.IdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CH() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablePassageCH.CHColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'CH' dans la table 'PassageCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePassageCH.CHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HeureReelle() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePassageCH.HeureReelleColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'HeureReelle' dans la table 'PassageCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePassageCH.HeureReelleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IdConcurrent() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tablePassageCH.IdConcurrentColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'IdConcurrent' dans la table 'PassageCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePassageCH.IdConcurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HeureDepart() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePassageCH.HeureDepartColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'HeureDepart' dans la table 'PassageCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePassageCH.HeureDepartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HeureTheorique() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePassageCH.HeureTheoriqueColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'HeureTheorique' dans la table 'PassageCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePassageCH.HeureTheoriqueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HeureIdeale() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePassageCH.HeureIdealeColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'HeureIdeale' dans la table 'PassageCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePassageCH.HeureIdealeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PenaliteCH() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablePassageCH.PenaliteCHColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PenaliteCH' dans la table 'PassageCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePassageCH.PenaliteCHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NeutralisationCH() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablePassageCH.NeutralisationCHColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NeutralisationCH' dans la table 'PassageCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePassageCH.NeutralisationCHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BoucleCH() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablePassageCH.BoucleCHColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'BoucleCH' dans la table 'PassageCH' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePassageCH.BoucleCHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHeureIdealeNull() As Boolean
            Return Me.IsNull(Me.tablePassageCH.HeureIdealeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBoucleCHNull() As Boolean
            Return Me.IsNull(Me.tablePassageCH.BoucleCHColumn)
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class FauxDepartDataTable
        Inherits Global.System.Data.TypedTableBase(Of FauxDepartRow)
        
        Private columnIdConcurrent As Global.System.Data.DataColumn
        
        Private columnCH As Global.System.Data.DataColumn
        
        Private columnHeure As Global.System.Data.DataColumn
        
        Private columnVerifier As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "FauxDepart"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IdConcurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdConcurrent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HeureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHeure
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VerifierColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVerifier
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As FauxDepartRow
            Get
                Return CType(Me.Rows(index),FauxDepartRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddFauxDepartRow(ByVal row As FauxDepartRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddFauxDepartRow(ByVal IdConcurrent As Global.System.Guid, ByVal CH As Integer, ByVal Heure As Date, ByVal Verifier As Boolean) As FauxDepartRow
            Dim rowFauxDepartRow As FauxDepartRow = CType(Me.NewRow,FauxDepartRow)
            Dim columnValuesArray() As Object = New Object() {IdConcurrent, CH, Heure, Verifier}
            rowFauxDepartRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowFauxDepartRow)
            Return rowFauxDepartRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As FauxDepartDataTable = CType(MyBase.Clone,FauxDepartDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New FauxDepartDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnIdConcurrent = MyBase.Columns("IdConcurrent")
            Me.columnCH = MyBase.Columns("CH")
            Me.columnHeure = MyBase.Columns("Heure")
            Me.columnVerifier = MyBase.Columns("Verifier")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnIdConcurrent = New Global.System.Data.DataColumn("IdConcurrent", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdConcurrent)
            Me.columnCH = New Global.System.Data.DataColumn("CH", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCH)
            Me.columnHeure = New Global.System.Data.DataColumn("Heure", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHeure)
            Me.columnVerifier = New Global.System.Data.DataColumn("Verifier", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVerifier)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewFauxDepartRow() As FauxDepartRow
            Return CType(Me.NewRow,FauxDepartRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New FauxDepartRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(FauxDepartRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class FauxDepartRow
        Inherits Global.System.Data.DataRow
        
        Private tableFauxDepart As FauxDepartDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFauxDepart = CType(Me.Table,FauxDepartDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IdConcurrent() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableFauxDepart.IdConcurrentColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'IdConcurrent' dans la table 'FauxDepart' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFauxDepart.IdConcurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CH() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableFauxDepart.CHColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'CH' dans la table 'FauxDepart' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFauxDepart.CHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Heure() As Date
            Get
                Try 
                    Return CType(Me(Me.tableFauxDepart.HeureColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Heure' dans la table 'FauxDepart' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFauxDepart.HeureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Verifier() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFauxDepart.VerifierColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Verifier' dans la table 'FauxDepart' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFauxDepart.VerifierColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class ResultatDataTable
        Inherits Global.System.Data.TypedTableBase(Of ResultatRow)
        
        Private columnIdConcurrent As Global.System.Data.DataColumn
        
        Private columnTotalPenaliteCH As Global.System.Data.DataColumn
        
        Private columnNbCHFait As Global.System.Data.DataColumn
        
        Private columnNbCHAFaire As Global.System.Data.DataColumn
        
        Private columnNbSpecialesFaites As Global.System.Data.DataColumn
        
        Private columnNbSpecialesAFaire As Global.System.Data.DataColumn
        
        Private columnStatut As Global.System.Data.DataColumn
        
        Private columnManqueCH As Global.System.Data.DataColumn
        
        Private columnManqueSpeciales As Global.System.Data.DataColumn
        
        Private columnVerifier As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Resultat"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IdConcurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdConcurrent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TotalPenaliteCHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalPenaliteCH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NbCHFaitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNbCHFait
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NbCHAFaireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNbCHAFaire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NbSpecialesFaitesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNbSpecialesFaites
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NbSpecialesAFaireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNbSpecialesAFaire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StatutColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatut
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ManqueCHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnManqueCH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ManqueSpecialesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnManqueSpeciales
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VerifierColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVerifier
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ResultatRow
            Get
                Return CType(Me.Rows(index),ResultatRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddResultatRow(ByVal row As ResultatRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddResultatRow(ByVal IdConcurrent As Global.System.Guid, ByVal TotalPenaliteCH As Integer, ByVal NbCHFait As Integer, ByVal NbCHAFaire As Integer, ByVal NbSpecialesFaites As Integer, ByVal NbSpecialesAFaire As Integer, ByVal Statut As Integer, ByVal ManqueCH As Boolean, ByVal ManqueSpeciales As Boolean, ByVal Verifier As Boolean) As ResultatRow
            Dim rowResultatRow As ResultatRow = CType(Me.NewRow,ResultatRow)
            Dim columnValuesArray() As Object = New Object() {IdConcurrent, TotalPenaliteCH, NbCHFait, NbCHAFaire, NbSpecialesFaites, NbSpecialesAFaire, Statut, ManqueCH, ManqueSpeciales, Verifier}
            rowResultatRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowResultatRow)
            Return rowResultatRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByIdConcurrent(ByVal IdConcurrent As Global.System.Guid) As ResultatRow
            Return CType(Me.Rows.Find(New Object() {IdConcurrent}),ResultatRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ResultatDataTable = CType(MyBase.Clone,ResultatDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ResultatDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnIdConcurrent = MyBase.Columns("IdConcurrent")
            Me.columnTotalPenaliteCH = MyBase.Columns("TotalPenaliteCH")
            Me.columnNbCHFait = MyBase.Columns("NbCHFait")
            Me.columnNbCHAFaire = MyBase.Columns("NbCHAFaire")
            Me.columnNbSpecialesFaites = MyBase.Columns("NbSpecialesFaites")
            Me.columnNbSpecialesAFaire = MyBase.Columns("NbSpecialesAFaire")
            Me.columnStatut = MyBase.Columns("Statut")
            Me.columnManqueCH = MyBase.Columns("ManqueCH")
            Me.columnManqueSpeciales = MyBase.Columns("ManqueSpeciales")
            Me.columnVerifier = MyBase.Columns("Verifier")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnIdConcurrent = New Global.System.Data.DataColumn("IdConcurrent", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdConcurrent)
            Me.columnTotalPenaliteCH = New Global.System.Data.DataColumn("TotalPenaliteCH", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalPenaliteCH)
            Me.columnNbCHFait = New Global.System.Data.DataColumn("NbCHFait", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNbCHFait)
            Me.columnNbCHAFaire = New Global.System.Data.DataColumn("NbCHAFaire", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNbCHAFaire)
            Me.columnNbSpecialesFaites = New Global.System.Data.DataColumn("NbSpecialesFaites", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNbSpecialesFaites)
            Me.columnNbSpecialesAFaire = New Global.System.Data.DataColumn("NbSpecialesAFaire", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNbSpecialesAFaire)
            Me.columnStatut = New Global.System.Data.DataColumn("Statut", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatut)
            Me.columnManqueCH = New Global.System.Data.DataColumn("ManqueCH", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnManqueCH)
            Me.columnManqueSpeciales = New Global.System.Data.DataColumn("ManqueSpeciales", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnManqueSpeciales)
            Me.columnVerifier = New Global.System.Data.DataColumn("Verifier", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVerifier)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("ResultatKey1", New Global.System.Data.DataColumn() {Me.columnIdConcurrent}, true))
            Me.columnIdConcurrent.AllowDBNull = false
            Me.columnIdConcurrent.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewResultatRow() As ResultatRow
            Return CType(Me.NewRow,ResultatRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ResultatRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ResultatRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ResultatRow
        Inherits Global.System.Data.DataRow
        
        Private tableResultat As ResultatDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableResultat = CType(Me.Table,ResultatDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IdConcurrent() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableResultat.IdConcurrentColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'IdConcurrent' dans la table 'Resultat' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResultat.IdConcurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TotalPenaliteCH() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableResultat.TotalPenaliteCHColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TotalPenaliteCH' dans la table 'Resultat' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResultat.TotalPenaliteCHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NbCHFait() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableResultat.NbCHFaitColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NbCHFait' dans la table 'Resultat' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResultat.NbCHFaitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NbCHAFaire() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableResultat.NbCHAFaireColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NbCHAFaire' dans la table 'Resultat' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResultat.NbCHAFaireColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NbSpecialesFaites() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableResultat.NbSpecialesFaitesColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NbSpecialesFaites' dans la table 'Resultat' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResultat.NbSpecialesFaitesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NbSpecialesAFaire() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableResultat.NbSpecialesAFaireColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NbSpecialesAFaire' dans la table 'Resultat' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResultat.NbSpecialesAFaireColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Statut() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableResultat.StatutColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Statut' dans la table 'Resultat' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResultat.StatutColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ManqueCH() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableResultat.ManqueCHColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'ManqueCH' dans la table 'Resultat' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResultat.ManqueCHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ManqueSpeciales() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableResultat.ManqueSpecialesColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'ManqueSpeciales' dans la table 'Resultat' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResultat.ManqueSpecialesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Verifier() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableResultat.VerifierColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Verifier' dans la table 'Resultat' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResultat.VerifierColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class NeutralisationDataTable
        Inherits Global.System.Data.TypedTableBase(Of NeutralisationRow)
        
        Private columnIdConcurrent As Global.System.Data.DataColumn
        
        Private columnCH As Global.System.Data.DataColumn
        
        Private columnTemps As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Neutralisation"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IdConcurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdConcurrent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TempsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTemps
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As NeutralisationRow
            Get
                Return CType(Me.Rows(index),NeutralisationRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddNeutralisationRow(ByVal row As NeutralisationRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddNeutralisationRow(ByVal IdConcurrent As Global.System.Guid, ByVal CH As Integer, ByVal Temps As Integer) As NeutralisationRow
            Dim rowNeutralisationRow As NeutralisationRow = CType(Me.NewRow,NeutralisationRow)
            Dim columnValuesArray() As Object = New Object() {IdConcurrent, CH, Temps}
            rowNeutralisationRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowNeutralisationRow)
            Return rowNeutralisationRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As NeutralisationDataTable = CType(MyBase.Clone,NeutralisationDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New NeutralisationDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnIdConcurrent = MyBase.Columns("IdConcurrent")
            Me.columnCH = MyBase.Columns("CH")
            Me.columnTemps = MyBase.Columns("Temps")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnIdConcurrent = New Global.System.Data.DataColumn("IdConcurrent", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdConcurrent)
            Me.columnCH = New Global.System.Data.DataColumn("CH", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCH)
            Me.columnTemps = New Global.System.Data.DataColumn("Temps", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTemps)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewNeutralisationRow() As NeutralisationRow
            Return CType(Me.NewRow,NeutralisationRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New NeutralisationRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(NeutralisationRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class NeutralisationRow
        Inherits Global.System.Data.DataRow
        
        Private tableNeutralisation As NeutralisationDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableNeutralisation = CType(Me.Table,NeutralisationDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IdConcurrent() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableNeutralisation.IdConcurrentColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'IdConcurrent' dans la table 'Neutralisation' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNeutralisation.IdConcurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CH() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableNeutralisation.CHColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'CH' dans la table 'Neutralisation' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNeutralisation.CHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Temps() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableNeutralisation.TempsColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Temps' dans la table 'Neutralisation' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNeutralisation.TempsColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class PenaliteDataTable
        Inherits Global.System.Data.TypedTableBase(Of PenaliteRow)
        
        Private columnIdConcurrent As Global.System.Data.DataColumn
        
        Private columnPenalite As Global.System.Data.DataColumn
        
        Private columnStatut As Global.System.Data.DataColumn
        
        Private columnCommentaire As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Penalite"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IdConcurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdConcurrent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PenaliteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPenalite
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StatutColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatut
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CommentaireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCommentaire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As PenaliteRow
            Get
                Return CType(Me.Rows(index),PenaliteRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddPenaliteRow(ByVal row As PenaliteRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddPenaliteRow(ByVal IdConcurrent As Global.System.Guid, ByVal Penalite As Integer, ByVal Statut As Integer, ByVal Commentaire As String) As PenaliteRow
            Dim rowPenaliteRow As PenaliteRow = CType(Me.NewRow,PenaliteRow)
            Dim columnValuesArray() As Object = New Object() {IdConcurrent, Penalite, Statut, Commentaire}
            rowPenaliteRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowPenaliteRow)
            Return rowPenaliteRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PenaliteDataTable = CType(MyBase.Clone,PenaliteDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New PenaliteDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnIdConcurrent = MyBase.Columns("IdConcurrent")
            Me.columnPenalite = MyBase.Columns("Penalite")
            Me.columnStatut = MyBase.Columns("Statut")
            Me.columnCommentaire = MyBase.Columns("Commentaire")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnIdConcurrent = New Global.System.Data.DataColumn("IdConcurrent", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdConcurrent)
            Me.columnPenalite = New Global.System.Data.DataColumn("Penalite", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPenalite)
            Me.columnStatut = New Global.System.Data.DataColumn("Statut", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatut)
            Me.columnCommentaire = New Global.System.Data.DataColumn("Commentaire", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCommentaire)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewPenaliteRow() As PenaliteRow
            Return CType(Me.NewRow,PenaliteRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PenaliteRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PenaliteRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class PenaliteRow
        Inherits Global.System.Data.DataRow
        
        Private tablePenalite As PenaliteDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablePenalite = CType(Me.Table,PenaliteDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IdConcurrent() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tablePenalite.IdConcurrentColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'IdConcurrent' dans la table 'Penalite' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePenalite.IdConcurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Penalite() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablePenalite.PenaliteColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Penalite' dans la table 'Penalite' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePenalite.PenaliteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Statut() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablePenalite.StatutColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Statut' dans la table 'Penalite' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePenalite.StatutColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Commentaire() As String
            Get
                Try 
                    Return CType(Me(Me.tablePenalite.CommentaireColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Commentaire' dans la table 'Penalite' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePenalite.CommentaireColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCommentaireNull() As Boolean
            Return Me.IsNull(Me.tablePenalite.CommentaireColumn)
        End Function
    End Class
End Class

'Lecture et écriture du fichier CH d'une course (partie écrite à la main)
Partial Public Class DataSetCH

    ''' <summary>
    ''' Fichier d'où les données ont été lues, et où Ecrire les enregistre.
    ''' </summary>
    Public Fichier As String

    ''' <summary>
    ''' Fichier CH d'une course, dans le répertoire de l'événement à côté d'elle : Race3.xml donne
    ''' TimeCheck3.xml.
    ''' </summary>
    Public Shared Function ObtenirFichierCH(ByVal FichierCourse As String) As String
        Dim Nom As String = Global.System.IO.Path.GetFileNameWithoutExtension(FichierCourse)
        If Nom.StartsWith(Constantes.NOM_FICHIER_COURSE) Then Nom = Nom.Substring(Constantes.NOM_FICHIER_COURSE.Length)
        Return Fichiers.ObtenirRepertoireEvenement(FichierCourse) & "\" & Constantes.NOM_FICHIER_CH & Nom & ".xml"
    End Function

    ''' <summary>
    ''' Données CH de la course FichierCourse (son fichier Race&lt;N&gt;.xml). Sans fichier CH, les
    ''' tables partent vides ; un fichier illisible est tracé et donne aussi des tables vides.
    ''' </summary>
    Public Shared Function Lire(ByVal FichierCourse As String) As DataSetCH
        Dim MonCH As New DataSetCH
        MonCH.Fichier = ObtenirFichierCH(FichierCourse)
        If Global.System.IO.File.Exists(MonCH.Fichier) Then
            Try
                MonCH.ReadXml(MonCH.Fichier, Global.System.Data.XmlReadMode.IgnoreSchema)
            Catch ex As Exception
                Syvivex.MyTrace.TraceApp.Ecrire(ex)
                MonCH.Clear()
            End Try
            MonCH.AcceptChanges()
        End If
        Return MonCH
    End Function

    ''' <summary>
    ''' Enregistre toutes les tables en XML dans Fichier ; une erreur d'écriture est tracée.
    ''' </summary>
    Public Sub Ecrire()
        Me.AcceptChanges()
        Try
            Me.WriteXml(Me.Fichier, Global.System.Data.XmlWriteMode.IgnoreSchema)
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
        End Try
    End Sub
End Class
