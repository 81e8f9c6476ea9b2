' Opens a TCP connection to a host, writes one or two byte buffers, and reads until the peer
' closes the connection, returning everything received as UTF-8 text. connectSocket resolves the
' name and tries each address in turn, keeping the first that connects. Its failures are written
' to the console instead of thrown, and a Nothing socket makes the send functions return Nothing.
' The socket is closed in Finally, and exceptions from Send or Receive reach the caller after
' that.
Option Strict Off
Imports DRADEVIO.PSA.OpenAPI.service
Imports System
Imports System.Text
Imports System.Net
Imports System.Net.Sockets

Namespace Global.DRADEVIO.WELRATIX.OpenAPI.SOAP

Public Class SocketController

    ''' <summary>
    ''' Each address is tried in resolution order. A socket that fails to connect is closed before
    ''' the next try. If none connects, Nothing is returned.
    ''' </summary>
    Private Shared Function connectSocket(ByVal server As String, ByVal port As Integer) As Socket

        Dim mySocket As Socket = Nothing
        Dim hostEntry As IPHostEntry = Nothing

        Try
            'Get host related information.
            hostEntry = Dns.GetHostEntry(server)

            For Each address As IPAddress In hostEntry.AddressList
                Dim ipe As New IPEndPoint(address, port)
                Dim tempSocket As New Socket(ipe.AddressFamily, SocketType.Stream, ProtocolType.Tcp)
                Try
                    tempSocket.Connect(ipe)
                Catch connectEx As SocketException
                    Console.WriteLine("Message : " + connectEx.Message)
                End Try
                If tempSocket.Connected Then
                    mySocket = tempSocket
                    Exit For
                End If
                tempSocket.Close()
            Next
        Catch ex As SocketException
            Console.WriteLine("SocketException caught!!!")
            Console.WriteLine("Source : " + ex.Source)
            Console.WriteLine("Message : " + ex.Message)
        Catch ex As Exception
            Console.WriteLine("Exception caught!!!")
            Console.WriteLine("Source : " + ex.Source)
            Console.WriteLine("Message : " + ex.Message)
        End Try

        connectSocket = mySocket

    End Function

    ''' <summary>
    ''' Receives until Receive returns 0, which happens when the peer closes, and no timeout is set.
    ''' The decoder holds partial multi-byte sequences between reads and flushes on the final
    ''' zero-byte call.
    ''' </summary>
    Private Shared Function receiveString(ByVal mySocket As Socket, ByVal recvBuffer As Byte()) As String
        Dim bytesRecd As Int32
        Dim strRet As String = ""

        Dim utf8 As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim decoder As System.Text.Decoder = utf8.GetDecoder()
        Dim chars(utf8.GetMaxCharCount(recvBuffer.Length)) As Char

        Do
            bytesRecd = mySocket.Receive(recvBuffer, recvBuffer.Length, SocketFlags.None)
            strRet = strRet + New String(chars, 0, decoder.GetChars(recvBuffer, 0, bytesRecd, chars, 0, bytesRecd = 0))
        Loop While (bytesRecd > 0)

        Return strRet
    End Function

    Public Shared Function socketSendRecieve(ByVal server As String, ByVal port As Integer, ByVal sendBytes As Byte()) As String
        ' A VB array declared (2048) has 2049 elements, so each Receive reads up to 2049 bytes.
        Dim recvBuffer(2048) As Byte

        Dim mySocket As Socket = connectSocket(server, port)

        If mySocket Is Nothing Then
            Return Nothing
        End If

        Try
            mySocket.Send(sendBytes, sendBytes.Length, SocketFlags.None)

            Return receiveString(mySocket, recvBuffer)
        Finally
            mySocket.Close()
        End Try
    End Function

    Public Shared Function socketSendRecieve(ByVal server As String, ByVal port As Integer, ByVal sendBytes1 As Byte(), ByVal sendBytes2 As Byte()) As String
        ' Declared (255), so this buffer holds 256 bytes per Receive.
        Dim recvBuffer(255) As Byte

        Dim mySocket As Socket = connectSocket(server, port)

        If mySocket Is Nothing Then
            Return Nothing
        End If

        Try
            mySocket.Send(sendBytes1, sendBytes1.Length, SocketFlags.None)
            ' Pauses 200 ms between the header write and the body write.
            System.Threading.Thread.Sleep(200)
            mySocket.Send(sendBytes2, sendBytes2.Length, SocketFlags.None)

            Return receiveString(mySocket, recvBuffer)
        Finally
            mySocket.Close()
        End Try
    End Function


End Class
End Namespace
