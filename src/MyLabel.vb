''' <summary>
''' 此 Label 能修改时自动重绘
''' </summary>
Public Class MyLabel
    Inherits Label
    Public Sub New()
        MyBase.New()
        ' Start empty so Text never returns Nothing before first assignment.
        m_Text = ""
    End Sub
    Dim m_Text As String
    Overrides Property Text As String
        Get
            Return m_Text
        End Get
        Set(value As String)
            m_Text = value
            MyBase.Text = value
            ' Repaint at once, not on the next queued paint.
            Me.Refresh()
        End Set
    End Property
End Class
