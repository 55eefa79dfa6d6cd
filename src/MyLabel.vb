''' <summary>
''' A Label that repaints as soon as its text is changed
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
