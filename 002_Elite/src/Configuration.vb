Imports Syvivex.MyControls
Imports System.Xml.Serialization

<Serializable()> _
Public Class FusionChampionnatManches
    Public ResultatManche() As Concurrents
    Public CourseDepartage As Concurrents
    Public Sub New()
        ResultatManche = Nothing
        CourseDepartage = Nothing
    End Sub

    Shared Function LireFusionChampionnatManche(ByVal fichier As String) As FusionChampionnatManches
        Dim MaFusionChampionnatManche As FusionChampionnatManches = CType(BinSerialiser.Lire(fichier), FusionChampionnatManches)
        If MaFusionChampionnatManche Is Nothing = False Then
            For i As Integer = 0 To MaFusionChampionnatManche.ResultatManche.Length - 1
                MaFusionChampionnatManche.ResultatManche(i).dtConcurrents.RemotingFormat = Data.SerializationFormat.Binary
                MaFusionChampionnatManche.ResultatManche(i).dtConcurrents.CaseSensitive = False
            Next
            If MaFusionChampionnatManche.CourseDepartage Is Nothing = False Then
                MaFusionChampionnatManche.CourseDepartage.dtConcurrents.RemotingFormat = Data.SerializationFormat.Binary
                MaFusionChampionnatManche.CourseDepartage.dtConcurrents.CaseSensitive = False
            End If
        End If
        Return MaFusionChampionnatManche
    End Function
    Shared Sub EcrireFusionChampionnatManche(ByVal fichier As String, ByVal MaFusionChampionnatManche As FusionChampionnatManches)
        BinSerialiser.Ecrire(fichier, MaFusionChampionnatManche)
    End Sub
    'Calcul le classement sans tenir compte des concurrents masqués

    Public Shared Sub AppliquerFiltre(ByVal MesConcurrents As Concurrents, ByVal MonModeleFiltre As ModeleFiltre)

        Dim leFiltre As String = ""
        If MonModeleFiltre.Filtre Is Nothing = False Then
            For i As Integer = 0 To MonModeleFiltre.Filtre.Length - 1
                leFiltre &= MonModeleFiltre.Filtre(i) & " OR "
            Next

            If leFiltre <> "" Then
                leFiltre = leFiltre.Substring(0, leFiltre.Length - 4) ' Enleve le dernier 'OR '
            End If


            ' On demasque tout pour ne pas virer un concurrent masqué par une autre fonction
            Dim MesConcurrentsROW() As DataSetElite.ConcurentsRow = CType(MesConcurrents.dtConcurrents.Select, DataSetElite.ConcurentsRow())
            MesConcurrents.MasquerConcurrents(MesConcurrentsROW, True)

            ' On rend visible les concurrents par rapport au filtre
            MesConcurrentsROW = CType(MesConcurrents.dtConcurrents.Select(leFiltre), DataSetElite.ConcurentsRow())
            MesConcurrents.MasquerConcurrents(MesConcurrentsROW, False)


            ' On supprime tout les concurrents masqués
            MesConcurrentsROW = CType(MesConcurrents.dtConcurrents.Select("StatutMasquer=True"), DataSetElite.ConcurentsRow())
            For j As Integer = 0 To MesConcurrentsROW.Length - 1
                MesConcurrentsROW(j).Delete()
            Next
            MesConcurrents.dtConcurrents.AcceptChanges()

            ' Modifie le classement de la course
            If System.IO.Path.GetFileName(MesConcurrents.Fichier).IndexOf("Race") <> -1 Then
                Dim MaCourse As Course = Course.LireParamCourse(Fichiers.ObtenirFichierParametre(MesConcurrents.Fichier))
                MaCourse.CalculClassement(MesConcurrents, False)
                MesConcurrents.dtConcurrents.AcceptChanges()
            End If

        Else
            ' On supprime tout les concurrents masqués
            Dim MesConcurrentsROW() As DataSetElite.ConcurentsRow = CType(MesConcurrents.dtConcurrents.Select("StatutMasquer=True"), DataSetElite.ConcurentsRow())
            For j As Integer = 0 To MesConcurrentsROW.Length - 1
                MesConcurrentsROW(j).Delete()
            Next
            MesConcurrents.dtConcurrents.AcceptChanges()
        End If



    End Sub

End Class

Public Class GrilleDepart
    Public ChampsInfo1 As String = "Nom"
    Public ChampsInfo2 As String = ""
    Public PolePositionGauche As Boolean = True
    Public PolePositionHaut As Boolean = True
    Public NbConcurrentLigneImpaire As Integer = 2
    Public NbConcurrentLignePaire As Integer = 2
    Public GrilleDepartDecale As Boolean = True
    Public AjouterInterligneEntreConcurrent As Boolean = False
    Public EspacementVertical As Integer = 0
End Class


' Classe servant à récupérer l'intitulé des champs et à les convertir dans la bonne langue
Public Class IntituleChamps
    Dim MesChamps As Dictionary(Of String, String)
    Dim MesAlignement As Dictionary(Of String, Integer)
    Dim Langue As String
    Dim Fichier As String

    Public Sub New(ByVal LangueOuFichier As String)

        If System.IO.Path.GetExtension(LangueOuFichier) <> ".bin" Then
            Langue = LangueOuFichier
            Fichier = ObtenirFichier(Langue)
        Else
            Fichier = LangueOuFichier
            Langue = ObtenirLangue(Fichier)
        End If
        LireIntituleChamps()
    End Sub

    Default Public Property GetChamps(ByVal Champs As String) As String
        Get
            If MesChamps.ContainsKey(Champs) Then
                Return MesChamps(Champs)
            Else
                Return "" ' Sécurité pour que l'année se lance même si les champs sont pas rempli
            End If
        End Get
        Set(ByVal value As String)
            If MesChamps.ContainsKey(Champs) Then
                MesChamps(Champs) = value
            Else
                MesChamps.Add(Champs, value)
            End If
        End Set
    End Property

    Public ReadOnly Property ChampsExiste(ByVal Champs As String) As Boolean
        Get

            Return MesChamps.ContainsKey(Champs)
        End Get
    End Property

    ' Champs dont l'intitulé est lu par le nom de l'élément
    Public Enum ElementIntitulesChamp
        Statut1
        Statut2
        Statut3
        Statut4
        Statut5
        Statut6
        Statut7
        Statut8
        Statut9
        Statut10
        Statut11
        Statut12
        Nom1
        Nom2
        Nom3
        Nom4
        Nom5
        Nom6
        Nom7
        Nom8
    End Enum

    Public Function ItemObtenir(ByVal Element As ElementIntitulesChamp) As String
        Return GetChamps(Element.ToString)
    End Function

    Public Property GetAlignement(ByVal Champs As String) As Integer
        Get
            If MesAlignement.ContainsKey(Champs) Then
                Return MesAlignement(Champs)
            Else
                Return 0 ' Sécurité pour que l'année se lance même si les champs sont pas rempli
            End If
        End Get
        Set(ByVal value As Integer)
            If MesAlignement.ContainsKey(Champs) Then
                MesAlignement(Champs) = value
            Else
                MesAlignement.Add(Champs, value)
            End If
        End Set
    End Property

    ReadOnly Property GetLangue() As String
        Get
            Return Langue
        End Get
    End Property

    ReadOnly Property GetFichier() As String
        Get
            Return Fichier
        End Get
    End Property

    ReadOnly Property EstChampsTexte(ByVal Champs As String) As Boolean
        Get
            If Champs <> "Image" Then Return True Else Return False
        End Get
    End Property

    Public Sub EcrireIntituleChamps()
        Dim monBinaryFormatterTemps As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim monFichier As System.IO.FileStream = Nothing
        Try
            monFichier = New System.IO.FileStream(Fichier, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            monBinaryFormatterTemps.Serialize(monFichier, MesChamps)
            monBinaryFormatterTemps.Serialize(monFichier, MesAlignement)
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
        Finally
            If monFichier IsNot Nothing Then monFichier.Close()
        End Try
    End Sub

    Public Sub LireIntituleChamps()

        If System.IO.File.Exists(Fichier) Then
            Dim monBinaryFormatterTemps As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Dim monFichier As System.IO.FileStream = Nothing
            Try
                monFichier = New System.IO.FileStream(Fichier, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                MesChamps = CType(monBinaryFormatterTemps.Deserialize(monFichier), Dictionary(Of String, String))
                MesAlignement = CType(monBinaryFormatterTemps.Deserialize(monFichier), Dictionary(Of String, Integer))

            Catch ex As Exception
                Syvivex.MyTrace.TraceApp.Ecrire(ex)
                If MesChamps Is Nothing Then MesChamps = New Dictionary(Of String, String)
                If MesAlignement Is Nothing Then MesAlignement = New Dictionary(Of String, Integer)
            Finally
                If monFichier IsNot Nothing Then monFichier.Close()
            End Try

        Else

            MesChamps = New Dictionary(Of String, String)

            MesAlignement = New Dictionary(Of String, Integer)
            Dim CultureFichier As New System.Globalization.CultureInfo(Langue)
            Dim CultureAnglais As New System.Globalization.CultureInfo("en")
            Dim Rm As New System.Resources.ResourceManager("Elite.lang", System.Reflection.Assembly.GetExecutingAssembly)
            Dim ChampsTemp As String
            For i As Integer = 0 To Constantes.CHAMPS_GENERAUX.Length - 1
                ChampsTemp = Rm.GetString(Constantes.CHAMPS_GENERAUX(i), CultureFichier)
                If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString(Constantes.CHAMPS_GENERAUX(i), CultureAnglais)
                MesChamps.Add(Constantes.CHAMPS_GENERAUX(i), ChampsTemp)
                MesAlignement.Add(Constantes.CHAMPS_GENERAUX(i), 0)
            Next

            For i As Integer = 0 To Constantes.CHAMPS_COURSES.Length - 1
                ChampsTemp = Rm.GetString(Constantes.CHAMPS_COURSES(i), CultureFichier)
                If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString(Constantes.CHAMPS_COURSES(i), CultureAnglais)
                MesChamps.Add(Constantes.CHAMPS_COURSES(i), ChampsTemp)
                MesAlignement.Add(Constantes.CHAMPS_COURSES(i), 0)
            Next

            For i As Integer = 0 To Constantes.CHAMPS_PARTIELS.Length - 1
                ChampsTemp = Rm.GetString(Constantes.CHAMPS_PARTIELS(i), CultureFichier)
                If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString(Constantes.CHAMPS_PARTIELS(i), CultureAnglais)
                MesChamps.Add(Constantes.CHAMPS_PARTIELS(i), ChampsTemp)
                MesAlignement.Add(Constantes.CHAMPS_PARTIELS(i), 0)
            Next

            For i As Integer = 0 To Constantes.CHAMPS_STATUTS.Length - 1
                ChampsTemp = Rm.GetString("Statut", CultureFichier)
                If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString("Statut", CultureAnglais)
                ChampsTemp &= " " & (i + 1).ToString
                MesChamps.Add(Constantes.CHAMPS_STATUTS(i), ChampsTemp)
                MesAlignement.Add(Constantes.CHAMPS_STATUTS(i), 0)
            Next

            For i As Integer = 0 To Constantes.CHAMPS_ABREVIATION.Length - 1
                ChampsTemp = Rm.GetString(Constantes.CHAMPS_ABREVIATION(i), CultureFichier)
                If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString(Constantes.CHAMPS_ABREVIATION(i), CultureAnglais)
                MesChamps.Add(Constantes.CHAMPS_ABREVIATION(i), ChampsTemp)
                MesAlignement.Add(Constantes.CHAMPS_ABREVIATION(i), 0)
            Next

            'Simulation
            ChampsTemp = Rm.GetString("Niveau", CultureFichier)
            If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString("Niveau", CultureAnglais)
            MesChamps.Add("Niveau", ChampsTemp)
            MesAlignement.Add("Niveau", 2)

            ChampsTemp = Rm.GetString("Reception", CultureFichier)
            If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString("Reception", CultureAnglais)
            MesChamps.Add("Reception", ChampsTemp)
            MesAlignement.Add("Reception", 2)

            ChampsTemp = Rm.GetString("Accus", CultureFichier)
            If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString("Accus", CultureAnglais)
            MesChamps.Add("Accus", ChampsTemp)
            MesAlignement.Add("Accus", 2)

            ChampsTemp = Rm.GetString("Bruit", CultureFichier)
            If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString("Bruit", CultureAnglais)
            MesChamps.Add("Bruit", ChampsTemp)
            MesAlignement.Add("Bruit", 2)

            ChampsTemp = Rm.GetString("Heure", CultureFichier)
            If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString("Heure", CultureAnglais)
            MesChamps.Add("Heure", ChampsTemp)
            MesAlignement.Add("Heure", 0)

            ChampsTemp = Rm.GetString("TpsCellule", CultureFichier)
            If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString("TpsCellule", CultureAnglais)
            MesChamps.Add("TpsCellule", ChampsTemp)
            MesAlignement.Add("TpsCellule", 0)


            'Intitulé de la cellule colonne tour

            ChampsTemp = Rm.GetString("DrapeauVert", CultureFichier)
            If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString("DrapeauVert", CultureAnglais)
            MesChamps.Add("MessageDrapeauVertMT", ChampsTemp)
            MesAlignement.Add("MessageDrapeauVertMT", 0)
            MesChamps.Add("MessageDrapeauVertNT", ChampsTemp)
            MesAlignement.Add("MessageDrapeauVertNT", 0)

            ChampsTemp = Rm.GetString("DrapeauJaune", CultureFichier)
            If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString("DrapeauJaune", CultureAnglais)
            MesChamps.Add("MessageDrapeauJauneMT", ChampsTemp)
            MesAlignement.Add("MessageDrapeauJauneMT", 0)
            MesChamps.Add("MessageSecteurJauneMT", ChampsTemp)
            MesAlignement.Add("MessageSecteurJauneMT", 0)
            MesChamps.Add("MessageSecteurJauneNT", ChampsTemp)
            MesAlignement.Add("MessageSecteurJauneNT", 0)

            ChampsTemp = Rm.GetString("SafetyCar", CultureFichier)
            If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString("SafetyCar", CultureAnglais)
            MesChamps.Add("MessageDrapeauJauneNT", ChampsTemp)
            MesAlignement.Add("MessageDrapeauJauneNT", 0)

            ChampsTemp = Rm.GetString("ZoneLente", CultureFichier)
            If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString("ZoneLente", CultureAnglais)
            MesChamps.Add("MessageZoneLenteMT", ChampsTemp)
            MesAlignement.Add("MessageZoneLenteMT", 0)
            MesChamps.Add("MessageZoneLenteNT", ChampsTemp)
            MesAlignement.Add("MessageZoneLenteNT", 0)

            ChampsTemp = Rm.GetString("DrapeauRouge", CultureFichier)
            If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString("DrapeauRouge", CultureAnglais)
            MesChamps.Add("MessageDrapeauRougeMT", ChampsTemp)
            MesAlignement.Add("MessageDrapeauRougeMT", 0)
            MesChamps.Add("MessageDrapeauRougeNT", ChampsTemp)
            MesAlignement.Add("MessageDrapeauRougeNT", 0)

            ChampsTemp = Rm.GetString("DrapeauDamier", CultureFichier)
            If ChampsTemp Is Nothing Then ChampsTemp = Rm.GetString("DrapeauDamier", CultureAnglais)
            MesChamps.Add("MessageDrapeauDamierMT", ChampsTemp)
            MesAlignement.Add("MessageDrapeauDamierMT", 0)
            MesChamps.Add("MessageDrapeauDamierNT", ChampsTemp)
            MesAlignement.Add("MessageDrapeauDamierNT", 0)
        End If

    End Sub

    Private Function ObtenirLangue(ByVal nomFichier As String) As String
        Return System.IO.Path.GetFileNameWithoutExtension(nomFichier).Substring("Field".Length + 1)
    End Function

    Private Function ObtenirFichier(ByVal codeLangue As String) As String
        Return Constantes.FICHIER_INTITULE_CHAMPS & "-" & codeLangue & ".bin"
    End Function

End Class

Public Class ItemConcurrentComparer
    Implements IComparer(Of ComboItemConcurrent)

    Public Function Compare(ByVal x As ComboItemConcurrent, ByVal y As ComboItemConcurrent) As Integer Implements System.Collections.Generic.IComparer(Of ComboItemConcurrent).Compare
        Dim xInt As Integer
        Dim yInt As Integer

        Try
            xInt = CInt(Val(x.Numero))
        Catch ex As Exception
            xInt = 0
        End Try

        Try
            yInt = CInt(Val(y.Numero))
        Catch ex As Exception
            yInt = 0
        End Try

        If xInt < yInt Then
            Return -1
        ElseIf xInt > yInt Then
            Return 1
        Else
            xInt = String.Compare(x.Numero, y.Numero, True)
            If xInt <> 0 Then
                Return xInt
            Else
                Return String.Compare(x.Nom, y.Nom, True)
            End If
        End If
    End Function

End Class
