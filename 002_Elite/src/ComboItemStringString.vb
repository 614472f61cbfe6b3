''' <summary>
''' Provides a combo item pairing a string Id with display text, plus factories that build the field
''' choices for several screens. In each list the Id is a field name, and the label is looked up in
''' FormMain.MesIntitulesChamps under that same name. The exceptions are the Aucun, Statut and
''' Resultat entries, whose text comes from the language resources. Lists differ in which fields
''' they offer and in whether an entry with an empty Id comes first, so a caller picking by index
''' must use the same list it filled the control from.
''' </summary>
Public Class ComboItemStringString
  Private mId As String
  Private mValeur As String

  Public Sub New(ByVal Id As String, ByVal Valeur As String)
    mId = Id
    mValeur = Valeur
  End Sub

  Public Property Id() As String
    Get
      Return mId
    End Get
    Set(ByVal Value As String)
      mId = Value
    End Set
  End Property
  Public Property Valeur() As String
    Get
      Return mValeur
    End Get
    Set(ByVal Value As String)
      mValeur = Value
    End Set
  End Property

  Public Overrides Function ToString() As String
    Return mValeur
  End Function

#Region "Champs"

  ''' <summary>
  ''' Builds 20 entries. Index 0 has an empty Id with the Aucun label, which a caller can test as Id
  ''' = "", and 19 field names follow. This is the only list here that offers TriMulti.
  ''' </summary>
  Public Shared Function RetourneChampsGenerauxTri() As ComboItemStringString()
    Dim list As New List(Of ComboItemStringString)
    With list
      .Add(New ComboItemStringString("", My.Resources.lang.Aucun))
      ' On every line the Id and the label key are the same string, so renaming a field means
      ' changing both together.
      .Add(New ComboItemStringString("Categorie", FormMain.MesIntitulesChamps("Categorie")))
      .Add(New ComboItemStringString("Groupe", FormMain.MesIntitulesChamps("Groupe")))
      .Add(New ComboItemStringString("Classe", FormMain.MesIntitulesChamps("Classe")))
      .Add(New ComboItemStringString("TriMulti", FormMain.MesIntitulesChamps("TriMulti")))
      .Add(New ComboItemStringString("Discipline", FormMain.MesIntitulesChamps("Discipline")))
      .Add(New ComboItemStringString("Federation", FormMain.MesIntitulesChamps("Federation")))
      .Add(New ComboItemStringString("Nationalite", FormMain.MesIntitulesChamps("Nationalite")))
      .Add(New ComboItemStringString("Club", FormMain.MesIntitulesChamps("Club")))
      .Add(New ComboItemStringString("Vehicule", FormMain.MesIntitulesChamps("Vehicule")))
      .Add(New ComboItemStringString("Equipe", FormMain.MesIntitulesChamps("Equipe")))
      .Add(New ComboItemStringString("RespEquipe", FormMain.MesIntitulesChamps("RespEquipe")))
      .Add(New ComboItemStringString("Sponsors", FormMain.MesIntitulesChamps("Sponsors")))
      .Add(New ComboItemStringString("Pneus", FormMain.MesIntitulesChamps("Pneus")))
      ' Perso1 to Perso6 appear in all four lists in the same order, so a new Perso field has to
      ' be added to each list separately.
      .Add(New ComboItemStringString("Perso1", FormMain.MesIntitulesChamps("Perso1")))
      .Add(New ComboItemStringString("Perso2", FormMain.MesIntitulesChamps("Perso2")))
      .Add(New ComboItemStringString("Perso3", FormMain.MesIntitulesChamps("Perso3")))
      .Add(New ComboItemStringString("Perso4", FormMain.MesIntitulesChamps("Perso4")))
      .Add(New ComboItemStringString("Perso5", FormMain.MesIntitulesChamps("Perso5")))
      .Add(New ComboItemStringString("Perso6", FormMain.MesIntitulesChamps("Perso6")))
    End With
    ' Items are created anew on each call, so the labels reflect MesIntitulesChamps as it stands
    ' when the list is built.
    Return list.ToArray
  End Function

  ''' <summary>
  ''' Builds 30 entries with no empty choice, so some field is always selected. Only this list
  ''' offers Id, Numero and Nom1 to Nom8.
  ''' </summary>
  Public Shared Function RetourneChampsRegroupementFusion() As ComboItemStringString()
    Dim list As New List(Of ComboItemStringString)
    With list
      .Add(New ComboItemStringString("Id", FormMain.MesIntitulesChamps("Id")))
      .Add(New ComboItemStringString("Numero", FormMain.MesIntitulesChamps("Numero")))
      .Add(New ComboItemStringString("Nom", FormMain.MesIntitulesChamps("Nom")))
      .Add(New ComboItemStringString("Licence", FormMain.MesIntitulesChamps("Licence")))
      ' From Categorie to Pneus the shared fields run in the same order as in the other lists,
      ' minus TriMulti.
      .Add(New ComboItemStringString("Categorie", FormMain.MesIntitulesChamps("Categorie")))
      .Add(New ComboItemStringString("Groupe", FormMain.MesIntitulesChamps("Groupe")))
      .Add(New ComboItemStringString("Classe", FormMain.MesIntitulesChamps("Classe")))
      .Add(New ComboItemStringString("Discipline", FormMain.MesIntitulesChamps("Discipline")))
      .Add(New ComboItemStringString("Federation", FormMain.MesIntitulesChamps("Federation")))
      .Add(New ComboItemStringString("Nationalite", FormMain.MesIntitulesChamps("Nationalite")))
      .Add(New ComboItemStringString("Club", FormMain.MesIntitulesChamps("Club")))
      .Add(New ComboItemStringString("Vehicule", FormMain.MesIntitulesChamps("Vehicule")))
      .Add(New ComboItemStringString("Equipe", FormMain.MesIntitulesChamps("Equipe")))
      .Add(New ComboItemStringString("RespEquipe", FormMain.MesIntitulesChamps("RespEquipe")))
      .Add(New ComboItemStringString("Sponsors", FormMain.MesIntitulesChamps("Sponsors")))
      .Add(New ComboItemStringString("Pneus", FormMain.MesIntitulesChamps("Pneus")))
      .Add(New ComboItemStringString("Perso1", FormMain.MesIntitulesChamps("Perso1")))
      .Add(New ComboItemStringString("Perso2", FormMain.MesIntitulesChamps("Perso2")))
      .Add(New ComboItemStringString("Perso3", FormMain.MesIntitulesChamps("Perso3")))
      .Add(New ComboItemStringString("Perso4", FormMain.MesIntitulesChamps("Perso4")))
      .Add(New ComboItemStringString("Perso5", FormMain.MesIntitulesChamps("Perso5")))
      .Add(New ComboItemStringString("Perso6", FormMain.MesIntitulesChamps("Perso6")))
      ' Nom1 to Nom8 follow the Perso fields and appear in no other list here.
      .Add(New ComboItemStringString("Nom1", FormMain.MesIntitulesChamps("Nom1")))
      .Add(New ComboItemStringString("Nom2", FormMain.MesIntitulesChamps("Nom2")))
      .Add(New ComboItemStringString("Nom3", FormMain.MesIntitulesChamps("Nom3")))
      .Add(New ComboItemStringString("Nom4", FormMain.MesIntitulesChamps("Nom4")))
      .Add(New ComboItemStringString("Nom5", FormMain.MesIntitulesChamps("Nom5")))
      .Add(New ComboItemStringString("Nom6", FormMain.MesIntitulesChamps("Nom6")))
      .Add(New ComboItemStringString("Nom7", FormMain.MesIntitulesChamps("Nom7")))
      .Add(New ComboItemStringString("Nom8", FormMain.MesIntitulesChamps("Nom8")))
    End With

    Return list.ToArray
  End Function

  ''' <summary>
  ''' Builds 18 entries starting at Categorie. There is no empty choice and none of Id, Numero, Nom
  ''' or Licence, so only the shared fields and Perso1 to Perso6 can be picked.
  ''' </summary>
  Public Shared Function RetourneChampsTablePoints() As ComboItemStringString()
    Dim list As New List(Of ComboItemStringString)
    With list
      .Add(New ComboItemStringString("Categorie", FormMain.MesIntitulesChamps("Categorie")))
      .Add(New ComboItemStringString("Groupe", FormMain.MesIntitulesChamps("Groupe")))
      .Add(New ComboItemStringString("Classe", FormMain.MesIntitulesChamps("Classe")))
      .Add(New ComboItemStringString("Discipline", FormMain.MesIntitulesChamps("Discipline")))
      .Add(New ComboItemStringString("Federation", FormMain.MesIntitulesChamps("Federation")))
      .Add(New ComboItemStringString("Nationalite", FormMain.MesIntitulesChamps("Nationalite")))
      .Add(New ComboItemStringString("Club", FormMain.MesIntitulesChamps("Club")))
      .Add(New ComboItemStringString("Vehicule", FormMain.MesIntitulesChamps("Vehicule")))
      .Add(New ComboItemStringString("Equipe", FormMain.MesIntitulesChamps("Equipe")))
      .Add(New ComboItemStringString("RespEquipe", FormMain.MesIntitulesChamps("RespEquipe")))
      .Add(New ComboItemStringString("Sponsors", FormMain.MesIntitulesChamps("Sponsors")))
      .Add(New ComboItemStringString("Pneus", FormMain.MesIntitulesChamps("Pneus")))
      .Add(New ComboItemStringString("Perso1", FormMain.MesIntitulesChamps("Perso1")))
      .Add(New ComboItemStringString("Perso2", FormMain.MesIntitulesChamps("Perso2")))
      .Add(New ComboItemStringString("Perso3", FormMain.MesIntitulesChamps("Perso3")))
      .Add(New ComboItemStringString("Perso4", FormMain.MesIntitulesChamps("Perso4")))
      .Add(New ComboItemStringString("Perso5", FormMain.MesIntitulesChamps("Perso5")))
      .Add(New ComboItemStringString("Perso6", FormMain.MesIntitulesChamps("Perso6")))
    End With
    Return list.ToArray
  End Function

  ''' <summary>
  ''' Builds 33 entries. Index 0 has an empty Id with the Aucun label, followed by Nom and Licence
  ''' but not Id or Numero, then the shared fields, then TR1 to TR9, MeilleurTourCoursePrec, Statut
  ''' and Resultat.
  ''' </summary>
  Public Shared Function RetourneChampsGrilleDepart() As ComboItemStringString()
    Dim list As New List(Of ComboItemStringString)
    With list
      .Add(New ComboItemStringString("", My.Resources.lang.Aucun))
      .Add(New ComboItemStringString("Nom", FormMain.MesIntitulesChamps("Nom")))
      .Add(New ComboItemStringString("Licence", FormMain.MesIntitulesChamps("Licence")))
      .Add(New ComboItemStringString("Categorie", FormMain.MesIntitulesChamps("Categorie")))
      .Add(New ComboItemStringString("Groupe", FormMain.MesIntitulesChamps("Groupe")))
      .Add(New ComboItemStringString("Classe", FormMain.MesIntitulesChamps("Classe")))
      .Add(New ComboItemStringString("Discipline", FormMain.MesIntitulesChamps("Discipline")))
      .Add(New ComboItemStringString("Federation", FormMain.MesIntitulesChamps("Federation")))
      .Add(New ComboItemStringString("Nationalite", FormMain.MesIntitulesChamps("Nationalite")))
      .Add(New ComboItemStringString("Club", FormMain.MesIntitulesChamps("Club")))
      .Add(New ComboItemStringString("Vehicule", FormMain.MesIntitulesChamps("Vehicule")))
      .Add(New ComboItemStringString("Equipe", FormMain.MesIntitulesChamps("Equipe")))
      .Add(New ComboItemStringString("RespEquipe", FormMain.MesIntitulesChamps("RespEquipe")))
      .Add(New ComboItemStringString("Sponsors", FormMain.MesIntitulesChamps("Sponsors")))
      .Add(New ComboItemStringString("Pneus", FormMain.MesIntitulesChamps("Pneus")))
      .Add(New ComboItemStringString("Perso1", FormMain.MesIntitulesChamps("Perso1")))
      .Add(New ComboItemStringString("Perso2", FormMain.MesIntitulesChamps("Perso2")))
      .Add(New ComboItemStringString("Perso3", FormMain.MesIntitulesChamps("Perso3")))
      .Add(New ComboItemStringString("Perso4", FormMain.MesIntitulesChamps("Perso4")))
      .Add(New ComboItemStringString("Perso5", FormMain.MesIntitulesChamps("Perso5")))
      .Add(New ComboItemStringString("Perso6", FormMain.MesIntitulesChamps("Perso6")))
      ' TR1 to TR9 and MeilleurTourCoursePrec exist only in this list, and their labels still come
      ' from MesIntitulesChamps.
      .Add(New ComboItemStringString("TR1", FormMain.MesIntitulesChamps("TR1")))
      .Add(New ComboItemStringString("TR2", FormMain.MesIntitulesChamps("TR2")))
      .Add(New ComboItemStringString("TR3", FormMain.MesIntitulesChamps("TR3")))
      .Add(New ComboItemStringString("TR4", FormMain.MesIntitulesChamps("TR4")))
      .Add(New ComboItemStringString("TR5", FormMain.MesIntitulesChamps("TR5")))
      .Add(New ComboItemStringString("TR6", FormMain.MesIntitulesChamps("TR6")))
      .Add(New ComboItemStringString("TR7", FormMain.MesIntitulesChamps("TR7")))
      .Add(New ComboItemStringString("TR8", FormMain.MesIntitulesChamps("TR8")))
      .Add(New ComboItemStringString("TR9", FormMain.MesIntitulesChamps("TR9")))
      .Add(New ComboItemStringString("MeilleurTourCoursePrec", FormMain.MesIntitulesChamps("MeilleurTourCoursePrec")))
      ' Statut and Resultat are the only field entries here whose labels come from the language
      ' resources instead of MesIntitulesChamps, so an entry for them in MesIntitulesChamps does
      ' not change this list.
      .Add(New ComboItemStringString("Statut", My.Resources.lang.Statut))
      .Add(New ComboItemStringString("Resultat", My.Resources.lang.Resultat))
    End With
    Return list.ToArray
  End Function

#End Region

End Class
