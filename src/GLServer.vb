''' <summary>
''' The remote host a file is sent to, and the file to send
''' </summary>
Public Class GLServer
    Public Property ServerIP As String
    Public Property ServerPort As String
    Public Property FilePath As String
    Public Property FileName As String
    Public Property FileSize As Long
End Class
