Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''Completes the generated pieces DataSetElite.Designer.vb and DataSetElite.2 to .8: the DataSet
'''body, the table and row plumbing, the column accessors and row properties that no piece holds,
'''and the CalculFusion table.
'''</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class DataSetElite
    Inherits Global.System.Data.DataSet
    
    Private tableConcurents As ConcurentsDataTable
    
    Private tableCalculFusion As CalculFusionDataTable
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public ReadOnly Property Concurents() As ConcurentsDataTable
        Get
            Return Me.tableConcurents
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public ReadOnly Property CalculFusion() As CalculFusionDataTable
        Get
            Return Me.tableCalculFusion
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DataSetElite = CType(MyBase.Clone,DataSetElite)
        cln.InitVars
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        Me.tableConcurents = CType(MyBase.Tables("Concurents"),ConcurentsDataTable)
        If (Not (Me.tableConcurents) Is Nothing) Then
            Me.tableConcurents.InitVars
        End If
        Me.tableCalculFusion = CType(MyBase.Tables("CalculFusion"),CalculFusionDataTable)
        If (Not (Me.tableCalculFusion) Is Nothing) Then
            Me.tableCalculFusion.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "DataSetElite"
        Me.Namespace = "http://tempuri.org/DataSetElite.xsd"
        Me.EnforceConstraints = true
        Me.tableConcurents = New ConcurentsDataTable()
        MyBase.Tables.Add(Me.tableConcurents)
        Me.tableCalculFusion = New CalculFusionDataTable()
        MyBase.Tables.Add(Me.tableCalculFusion)
    End Sub
    
    <Global.System.Serializable()>  _
    Partial Public Class ConcurentsDataTable
        Inherits Global.System.Data.TypedTableBase(Of ConcurentsRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Concurents"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ConcurentsRow
            Get
                Return CType(Me.Rows(index),ConcurentsRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddConcurentsRow(ByVal row As ConcurentsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindById(ByVal Id As Global.System.Guid) As ConcurentsRow
            Return CType(Me.Rows.Find(New Object() {Id}),ConcurentsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ConcurentsDataTable = CType(MyBase.Clone,ConcurentsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ConcurentsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewConcurentsRow() As ConcurentsRow
            Return CType(Me.NewRow,ConcurentsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ConcurentsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ConcurentsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveConcurentsRow(ByVal row As ConcurentsRow)
            Me.Rows.Remove(row)
        End Sub

        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NumeroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNumero
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NomColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNom
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TriMultiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTriMulti
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LicenceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLicence
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CategorieColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCategorie
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ClasseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClasse
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GroupeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGroupe
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DisciplineColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDiscipline
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FederationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFederation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NationaliteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNationalite
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EquipeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquipe
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ClubColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClub
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VehiculeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVehicule
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RespEquipeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRespEquipe
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PneusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPneus
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SponsorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSponsors
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Perso1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPerso1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Perso2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPerso2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Perso3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPerso3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Perso4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPerso4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Perso5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPerso5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Perso6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPerso6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TR1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTR1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TR3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTR3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TR2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTR2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TR4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTR4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TR5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTR5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DistanceDepartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDistanceDepart
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DistanceTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDistanceTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DistanceFinaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDistanceFinale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DistanceParcourueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDistanceParcourue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HeureMeilleurTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHeureMeilleurTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HeureMeilleurTour2eColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHeureMeilleurTour2e
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HeureMeilleurTour3eColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHeureMeilleurTour3e
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTour1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTour1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTour2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTour2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTour3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTour3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTour4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTour4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTour5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTour5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTour6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTour6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTour7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTour7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTour8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTour8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTour9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTour9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTour10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTour10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTour11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTour11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsTour12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsTour12
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PisteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPiste
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurTourCoursePrecColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurTourCoursePrec
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Compteur1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompteur1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Compteur2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompteur2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Compteur3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompteur3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PositionInterColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPositionInter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PositionInterCategorieColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPositionInterCategorie
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PositionInterSauvColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPositionInterSauv
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PositionInterPrecColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPositionInterPrec
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsCumuleInterColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsCumuleInter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NbTourInterColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNbTourInter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsPrecisionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsPrecision
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PenaliteBoucleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPenaliteBoucle
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PiloteActifSortieStandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPiloteActifSortieStand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsPistePiloteActifColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsPistePiloteActif
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SortieStandPiloteActifColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSortieStandPiloteActif
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurTour1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurTour1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurTour2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurTour2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurTour3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurTour3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurTour4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurTour4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurTour5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurTour5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurTour6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurTour6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurTour7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurTour7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeilleurTour8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeilleurTour8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurTour1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurTour1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurTour2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurTour2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurTour3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurTour3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurTour4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurTour4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurTour5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurTour5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurTour6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurTour6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurTour7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurTour7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AuTourMeilleurTour8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuTourMeilleurTour8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Ecart1erCategorieColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEcart1erCategorie
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EcartPrecCategorieColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEcartPrecCategorie
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EcartCategorieColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEcartCategorie
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BoucleJokerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBoucleJoker
            End Get
        End Property
    End Class
    
    Partial Public Class ConcurentsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableConcurents = CType(Me.Table,ConcurentsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tableConcurents.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tableConcurents.IdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Numero() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.NumeroColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Numero' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.NumeroColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nom() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.NomColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nom' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.NomColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TriMulti() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TriMultiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TriMulti' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TriMultiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Licence() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.LicenceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Licence' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.LicenceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Categorie() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.CategorieColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Categorie' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.CategorieColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Classe() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.ClasseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Classe' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.ClasseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Groupe() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.GroupeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Groupe' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.GroupeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Discipline() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.DisciplineColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Discipline' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.DisciplineColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Federation() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.FederationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Federation' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.FederationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nationalite() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.NationaliteColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Nationalite' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.NationaliteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Equipe() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.EquipeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Equipe' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.EquipeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Club() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.ClubColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Club' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.ClubColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PositionInter() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PositionInterColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PositionInter' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PositionInterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PositionInterCategorie() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PositionInterCategorieColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PositionInterCategorie' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PositionInterCategorieColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PositionInterSauv() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PositionInterSauvColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PositionInterSauv' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PositionInterSauvColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PositionInterPrec() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PositionInterPrecColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PositionInterPrec' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PositionInterPrecColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsCumuleInter() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsCumuleInterColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsCumuleInter' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsCumuleInterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NbTourInter() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.NbTourInterColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NbTourInter' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.NbTourInterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsPrecision() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsPrecisionColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsPrecision' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsPrecisionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PenaliteBoucle() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PenaliteBoucleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PenaliteBoucle' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PenaliteBoucleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PiloteActifSortieStand() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.PiloteActifSortieStandColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PiloteActifSortieStand' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.PiloteActifSortieStandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsPistePiloteActif() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.TpsPistePiloteActifColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsPistePiloteActif' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.TpsPistePiloteActifColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SortieStandPiloteActif() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.SortieStandPiloteActifColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'SortieStandPiloteActif' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.SortieStandPiloteActifColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurTour1() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurTour1Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurTour1' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurTour1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurTour2() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurTour2Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurTour2' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurTour2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurTour3() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurTour3Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurTour3' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurTour3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurTour4() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurTour4Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurTour4' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurTour4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurTour5() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurTour5Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurTour5' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurTour5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurTour6() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurTour6Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurTour6' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurTour6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurTour7() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurTour7Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurTour7' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurTour7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeilleurTour8() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.MeilleurTour8Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'MeilleurTour8' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.MeilleurTour8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurTour1() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurTour1Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurTour1' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurTour1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurTour2() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurTour2Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurTour2' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurTour2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurTour3() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurTour3Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurTour3' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurTour3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurTour4() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurTour4Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurTour4' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurTour4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurTour5() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurTour5Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurTour5' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurTour5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurTour6() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurTour6Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurTour6' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurTour6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurTour7() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurTour7Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurTour7' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurTour7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AuTourMeilleurTour8() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.AuTourMeilleurTour8Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'AuTourMeilleurTour8' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.AuTourMeilleurTour8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Ecart1erCategorie() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.Ecart1erCategorieColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Ecart1erCategorie' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.Ecart1erCategorieColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EcartPrecCategorie() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.EcartPrecCategorieColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'EcartPrecCategorie' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.EcartPrecCategorieColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EcartCategorie() As String
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.EcartCategorieColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'EcartCategorie' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.EcartCategorieColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BoucleJoker() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableConcurents.BoucleJokerColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'BoucleJoker' dans la table 'Concurents' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConcurents.BoucleJokerColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Points of each competitor in each round, gathered by FusionChampionnat.CalculClassement.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class CalculFusionDataTable
        Inherits Global.System.Data.TypedTableBase(Of CalculFusionRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnPoints As Global.System.Data.DataColumn
        
        Private columnNbTour As Global.System.Data.DataColumn
        
        Private columnTpsCumule As Global.System.Data.DataColumn
        
        Private columnNumManche As Global.System.Data.DataColumn
        
        Private columnPosManche As Global.System.Data.DataColumn
        
        Private columnPenalitePoints As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "CalculFusion"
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
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As CalculFusionRow
            Get
                Return CType(Me.Rows(index),CalculFusionRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PointsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPoints
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NbTourColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNbTour
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TpsCumuleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTpsCumule
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NumMancheColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNumManche
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PosMancheColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPosManche
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PenalitePointsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPenalitePoints
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddCalculFusionRow(ByVal ID As String, ByVal Points As Single, ByVal NbTour As Single, ByVal TpsCumule As Integer, ByVal NumManche As Integer, ByVal PosManche As Integer, ByVal PenalitePoints As Single) As CalculFusionRow
            Dim rowCalculFusionRow As CalculFusionRow = CType(Me.NewRow,CalculFusionRow)
            Dim columnValuesArray() As Object = New Object() {ID, Points, NbTour, TpsCumule, NumManche, PosManche, PenalitePoints}
            rowCalculFusionRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowCalculFusionRow)
            Return rowCalculFusionRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As CalculFusionDataTable = CType(MyBase.Clone,CalculFusionDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New CalculFusionDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnPoints = MyBase.Columns("Points")
            Me.columnNbTour = MyBase.Columns("NbTour")
            Me.columnTpsCumule = MyBase.Columns("TpsCumule")
            Me.columnNumManche = MyBase.Columns("NumManche")
            Me.columnPosManche = MyBase.Columns("PosManche")
            Me.columnPenalitePoints = MyBase.Columns("PenalitePoints")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnPoints = New Global.System.Data.DataColumn("Points", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPoints)
            Me.columnNbTour = New Global.System.Data.DataColumn("NbTour", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNbTour)
            Me.columnTpsCumule = New Global.System.Data.DataColumn("TpsCumule", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTpsCumule)
            Me.columnNumManche = New Global.System.Data.DataColumn("NumManche", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumManche)
            Me.columnPosManche = New Global.System.Data.DataColumn("PosManche", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPosManche)
            Me.columnPenalitePoints = New Global.System.Data.DataColumn("PenalitePoints", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPenalitePoints)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CalculFusionRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CalculFusionRow)
        End Function
    End Class
    
    Partial Public Class CalculFusionRow
        Inherits Global.System.Data.DataRow
        
        Private tableCalculFusion As CalculFusionDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableCalculFusion = CType(Me.Table,CalculFusionDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ID() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalculFusion.IDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'ID' dans la table 'CalculFusion' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalculFusion.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Points() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCalculFusion.PointsColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'Points' dans la table 'CalculFusion' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalculFusion.PointsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NbTour() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCalculFusion.NbTourColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NbTour' dans la table 'CalculFusion' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalculFusion.NbTourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TpsCumule() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableCalculFusion.TpsCumuleColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'TpsCumule' dans la table 'CalculFusion' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalculFusion.TpsCumuleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NumManche() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableCalculFusion.NumMancheColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'NumManche' dans la table 'CalculFusion' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalculFusion.NumMancheColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PosManche() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableCalculFusion.PosMancheColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PosManche' dans la table 'CalculFusion' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalculFusion.PosMancheColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PenalitePoints() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCalculFusion.PenalitePointsColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La valeur pour la colonne 'PenalitePoints' dans la table 'CalculFusion' est DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalculFusion.PenalitePointsColumn) = value
            End Set
        End Property
    End Class
End Class
