Namespace MyControls
    Public Class ListBox
        Inherits System.Windows.Forms.ListBox

        Public Shadows Property DoubleBuffered As Boolean
            Get
                Return MyBase.DoubleBuffered
            End Get
            Set(ByVal Value As Boolean)
                MyBase.DoubleBuffered = Value
            End Set
        End Property

        Public Property ImageList As ImageList
    End Class
End Namespace
