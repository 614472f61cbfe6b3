Imports System.IO.Ports
Imports System.Xml.Serialization
Imports Syvivex.MyTrace
Imports Syvivex.MyConnections
Imports Syvivex.MyNetwork

<Serializable()> Public Class BouclesIntermediaires
#Region "Class"
    <Serializable()> Public Structure Secteurs
        Public BoucleDepart As Byte
        Public BoucleArrivee As Byte
        Public Distance As Integer
        Public UniteMetre As Boolean
    End Structure
#End Region

#Region "Variable"
    Public Boucles As New List(Of Secteurs)
    Public EffacerTempsInter As Boolean = True

    Public BouclesOLED As New List(Of Byte)
#End Region

#Region "Methode"
    Public Sub AjouterSecteur(ByVal BoucleDepart As Byte, ByVal BoucleArrivee As Byte, ByVal Distance As Integer, ByVal UniteMetre As Boolean)
        Dim NouveauSecteur As New Secteurs
        NouveauSecteur.BoucleDepart = BoucleDepart
        NouveauSecteur.BoucleArrivee = BoucleArrivee
        NouveauSecteur.Distance = Distance
        NouveauSecteur.UniteMetre = UniteMetre

        Boucles.Add(NouveauSecteur)
    End Sub

    Private Function RechercherIndexBoucle(ByVal Boucle As Byte, ByRef TypeBoucleVitesse As Boolean) As Integer
        For i As Integer = 0 To Boucles.Count - 1
            If Boucles(i).BoucleArrivee = Boucle Then
                Return i
            End If
        Next
        Return -1
    End Function

#End Region
End Class
