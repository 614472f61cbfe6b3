' Filters cell passes against transponder passes, per chronometer index and channel.
' PassageTranspondeur stores the latest transponder time in a 9 by 18 table and cancels a matching
' queued cell pass. PassageCellule queues a cell pass only when it lies farther than DeltaCellule
' from that stored time. ObtenirPassageCelluleOrpheline drains unmatched passes one at a time once
' they are old enough.
Option Explicit On
Imports System.Collections.Generic

Public Class PassagesCellules

    'Tableaux des passages des cellules
    Private _MesPassagesTranspondeur(8, 17) As Integer
    Private _MesPassagesCellule As List(Of PassageCellule)

    Public Event SaisirPassageCellule(ByVal TpsCumule As Integer, ByVal IndexChronometre As Integer, ByVal Canal As Integer)

    'Constructeur
    Public Sub New()
        _MesPassagesCellule = New List(Of PassageCellule)
    End Sub

    Public Sub PassageCellule(ByVal IndexChronometre As Byte, ByVal Canal As Byte, ByVal TpsCumule As Integer, ByVal DeltaCellule As Integer)
        'Si c une autre voiture, passage cellule...
        Dim Differrence As Integer = _MesPassagesTranspondeur(IndexChronometre, Canal - 1) - TpsCumule
        If Math.Abs(Differrence) > DeltaCellule Then
            _MesPassagesCellule.Add(New PassageCellule(IndexChronometre, Canal, TpsCumule))
            Exit Sub
        End If
    End Sub

    Public Sub PassageTranspondeur(ByVal TpsCumule As Integer, ByVal IndexChronometre As Integer, ByVal Canal As Integer, ByVal DeltaCellule As Integer)
        _MesPassagesTranspondeur(IndexChronometre, Canal - 1) = TpsCumule
        Dim i As Integer
        ' Removes only the first queued pass with the same index and channel within DeltaCellule;
        ' exiting right after RemoveAt keeps the loop index valid.
        For i = 0 To _MesPassagesCellule.Count - 1
            If _MesPassagesCellule(i).IndexChronometre = IndexChronometre AndAlso _
            _MesPassagesCellule(i).Canal = Canal AndAlso _
            Math.Abs(TpsCumule - _MesPassagesCellule(i).TpsCumule) <= DeltaCellule Then
                _MesPassagesCellule.RemoveAt(i)
                Exit For
            End If
        Next
    End Sub

    Public Function ObtenirPassageCelluleOrpheline(ByVal DeltaCellule As Integer) As PassageCellule
        Dim i As Integer
        Dim ObjetRetour As PassageCellule = Nothing
        ' The list is in arrival order, so the earliest expired entry is returned and removed.
        ' Returns Nothing when no entry has aged past the limit, which is 450 ms for a delta of
        ' 200.
        For i = 0 To _MesPassagesCellule.Count - 1
            'on ajoute 250 car si reception canal inver sans transpondeur, la cellule peut arriver avant le transpondeur (max 200 milliseconde)
            If DateTime.Now.Subtract(_MesPassagesCellule(i).HeurePC).TotalMilliseconds > DeltaCellule + 250 Then
                ObjetRetour = _MesPassagesCellule(i)
                _MesPassagesCellule.RemoveAt(i)
                Exit For
            End If
        Next
        Return ObjetRetour
    End Function

    'Suppression du tableau
    Public Sub SupprimerPassages()
        Dim i, j As Integer
        For i = 0 To 8
            For j = 0 To 17
                _MesPassagesTranspondeur(i, j) = 0
            Next
        Next
        _MesPassagesCellule.Clear()
    End Sub
End Class

Public Class PassageCellule
    Public IndexChronometre As Byte
    Public Canal As Byte
    Public TpsCumule As Integer
    ''' <summary>
    ''' Wall-clock time of creation, used only to age the pass for orphan detection.
    ''' </summary>
    Public HeurePC As DateTime
    Public Sub New(ByVal IndexChronometre As Byte, ByVal Canal As Byte, ByVal TpsCumule As Integer)
        Me.IndexChronometre = IndexChronometre
        Me.Canal = Canal
        Me.TpsCumule = TpsCumule
        Me.HeurePC = DateTime.Now
    End Sub
End Class
