''' <summary>
''' A ListView that draws through an off-screen buffer to reduce flicker.
''' </summary>
Public Class MyListView
    Inherits ListView
    Public Sub New()
        MyBase.New()
        ' DoubleBuffered is protected, so only a subclass can set it.
        DoubleBuffered = True
    End Sub
End Class
