' Keeps competitor passes in a linked list. AjouterPassageDebut puts the newest pass at the front,
' drops flagged duplicates and trims the tail past 40 entries. Callers read the list front to back
' by calling InitialiserLecturePassage, then ObtenirPassage until it returns Nothing.
Option Explicit On
Imports System.Collections.Generic

Public Class PassagesConcurrents
    'Taille de la liste
    Const MAX_PASSAGE_CONCURRENT As Integer = 40

    'Declaration du tableau
    Private _ListePassages As LinkedList(Of PassageConcurrent)
    ''' <summary>
    ''' Read cursor shared by InitialiserLecturePassage and ObtenirPassage. It is Nothing before the
    ''' first call and after the last node.
    ''' </summary>
    Private _MonNoeud As LinkedListNode(Of PassageConcurrent)

    'Constructeur
    Public Sub New()
        _ListePassages = New LinkedList(Of PassageConcurrent)
    End Sub

    Public ReadOnly Property ChargementTermine() As Boolean
        Get
            ' Only AjouterPassageDebut caps the list, so AjouterPassageFin can push the count
            ' beyond 40.
            If _ListePassages.Count >= MAX_PASSAGE_CONCURRENT Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property ObtenirDernierPassage() As PassageConcurrent
        Get
            If _ListePassages.Last IsNot Nothing Then
                Return _ListePassages.Last.Value
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property ObtenirPremierPassage() As PassageConcurrent
        Get
            If _ListePassages.First IsNot Nothing Then
                Return _ListePassages.First.Value
            Else
                Return Nothing
            End If
        End Get
    End Property

    'Ajouter un nouveau passage
    Public Sub AjouterPassageFin(ByVal MonPassageConcurrent As PassageConcurrent)
        _ListePassages.AddLast(MonPassageConcurrent)
    End Sub

    Public Sub AjouterPassageDebut(ByVal MonPassageConcurrent As PassageConcurrent)
        Dim PassageOK As Boolean
        'On verifie si doublon (doit etre fait sur les passages recu par USB) sur le top tour
        If _ListePassages.First IsNot Nothing AndAlso (MonPassageConcurrent.Info And &H200) = &H200 Then
            If String.CompareOrdinal(_ListePassages.First.Value.Temps, MonPassageConcurrent.Temps) <> 0 Then
                PassageOK = True
            Else
                PassageOK = False
            End If
        Else
            PassageOK = True
        End If

        If PassageOK Then
            _ListePassages.AddFirst(MonPassageConcurrent)
            ' Adding at the front and then removing the last node keeps the 40 most recently added
            ' passes.
            If _ListePassages.Count > MAX_PASSAGE_CONCURRENT Then
                _ListePassages.RemoveLast()
            End If
        End If
    End Sub

    'Suppression du tableau
    Public Sub SupprimerPassages()
        _ListePassages.Clear()
    End Sub

    Public Sub InitialiserLecturePassage()
        _MonNoeud = _ListePassages.First
    End Sub

    Public Function ObtenirPassage() As PassageConcurrent
        If _MonNoeud IsNot Nothing Then
            ' Returns the current node's value and then advances, so each call yields the next
            ' pass in front-to-back order.
            ObtenirPassage = _MonNoeud.Value
            _MonNoeud = _MonNoeud.Next
        Else
            ObtenirPassage = Nothing
        End If
    End Function

End Class

Public Class PassageConcurrent
    'classe passage concurrent
    Public Drapeau As Byte
    Public Numero As String
    Public Temps As String
    Public Tour As Integer
    Public Info As Integer
    Public Nom As String
End Class
