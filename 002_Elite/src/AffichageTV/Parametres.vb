' Holds the display settings: a local port number and four channels, each created as a
' CanalClassement. Clone copies the settings and deep-copies each channel, so a copy can be edited
' and then kept or thrown away without touching the original.
Namespace AffichageTV

    Public Class Parametres

        Public PortLocal As Integer
        Public MesCanaux() As Canal

        Enum TypeCanalTV
            CanalClassement1
            CanalClassement2
            CanalClassement3
            CanalClassement4
        End Enum

        Public Sub New()
            ' Four channel slots, 0 to 3, one for each TypeCanalTV value.
            ReDim MesCanaux(3)

            PortLocal = 14000

            MesCanaux(0) = New CanalClassement
            MesCanaux(1) = New CanalClassement
            MesCanaux(2) = New CanalClassement
            MesCanaux(3) = New CanalClassement

        End Sub

        ''' <summary>
        ''' MemberwiseClone copies PortLocal and the array reference, so a new array is made and
        ''' each channel is cloned into it. The type check is exact: an entry whose runtime type is
        ''' not exactly CanalClassement stays Nothing in the copy.
        ''' </summary>
        Public Function Clone() As Parametres
            Dim MesParametres As Parametres
            MesParametres = CType(MyBase.MemberwiseClone, Parametres)
            ReDim MesParametres.MesCanaux(Me.MesCanaux.Length - 1)

            For i = 0 To Me.MesCanaux.Length - 1
                If Me.MesCanaux(i).GetType Is GetType(CanalClassement) Then
                    MesParametres.MesCanaux(i) = CType(Me.MesCanaux(i), CanalClassement).Clone
                End If
            Next

            Return MesParametres
        End Function

    End Class

End Namespace
