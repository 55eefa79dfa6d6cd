''' <summary>
''' One file transfer over its own TCP connection, sending or receiving
''' </summary>
Public Class FileTransfer
    Public Property TcpConnection As System.Net.Sockets.TcpClient
    Public Property TransferName As String
    Public Property TransferID As Integer
    Public Property FilePath As String
    Public Property FileName As String
    Public Property FileSize As Long
    ''' <summary>
    ''' The status label of this transfer's row in the transfer table
    ''' </summary>
    Public Property ProgressLabel As Label

    Public ReadOnly Property FileSizeText As String
        Get
            Return FileSize.ToString("#,##0") & " bytes"
        End Get
    End Property

    ''' <summary>
    ''' "ip:port" of the other end of the connection
    ''' </summary>
    Public ReadOnly Property RemoteEndPoint As String
        Get
            Return TcpConnection.Client.RemoteEndPoint.ToString
        End Get
    End Property

    ''' <summary>
    ''' "ip:port" of this end of the connection
    ''' </summary>
    Public ReadOnly Property LocalEndPoint As String
        Get
            Return TcpConnection.Client.LocalEndPoint.ToString
        End Get
    End Property
End Class
