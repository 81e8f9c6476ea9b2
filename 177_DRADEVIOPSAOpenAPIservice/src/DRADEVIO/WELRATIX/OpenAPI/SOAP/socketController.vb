Option Strict Off
Imports DRADEVIO.PSA.OpenAPI.service
Imports System
Imports System.Text
Imports System.Net
Imports System.Net.Sockets

Namespace Global.DRADEVIO.WELRATIX.OpenAPI.SOAP

Public Class SocketController

    Private Shared Function connectSocket(ByVal server As String, ByVal port As Integer) As Socket

        Dim mySocket As Socket = Nothing
        Dim hostEntry As IPHostEntry = Nothing

        Try
            'Get host related information.
            hostEntry = Dns.GetHostEntry(server)

            For Each address As IPAddress In hostEntry.AddressList
                Dim ipe As New IPEndPoint(address, port)
                Dim tempSocket As New Socket(ipe.AddressFamily, SocketType.Stream, ProtocolType.Tcp)
                tempSocket.Connect(ipe)
                If tempSocket.Connected Then
                    mySocket = tempSocket
                    Exit For
                End If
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

    Public Shared Function socketSendRecieve(ByVal server As String, ByVal port As Integer, ByVal sendBytes As Byte()) As String
        Dim bytesRecd As Int32
        Dim recvBuffer(2048) As Byte
        Dim strRet As String = Nothing

        Dim mySocket As Socket = connectSocket(server, port)

        If mySocket Is Nothing Then
            Return Nothing
        End If

        mySocket.Send(sendBytes, sendBytes.Length, SocketFlags.None)

        Dim utf8 As System.Text.Encoding = System.Text.Encoding.UTF8

        bytesRecd = mySocket.Receive(recvBuffer, recvBuffer.Length, SocketFlags.None)
        strRet = utf8.GetString(recvBuffer, 0, bytesRecd)

        While (bytesRecd > 0)
            bytesRecd = mySocket.Receive(recvBuffer, recvBuffer.Length, SocketFlags.None)
            strRet = strRet + utf8.GetString(recvBuffer, 0, bytesRecd)
        End While

        Return strRet
    End Function

    Public Shared Function socketSendRecieve(ByVal server As String, ByVal port As Integer, ByVal sendBytes1 As Byte(), ByVal sendBytes2 As Byte()) As String
        Dim bytesRecd As Int32
        Dim recvBuffer(255) As Byte
        Dim strRet As String = Nothing

        Dim utf8 As System.Text.Encoding = System.Text.Encoding.UTF8

        Dim mySocket As Socket = connectSocket(server, port)

        If mySocket Is Nothing Then
            Return Nothing
        End If

        mySocket.Send(sendBytes1, sendBytes1.Length, SocketFlags.None)
        System.Threading.Thread.Sleep(200)
        mySocket.Send(sendBytes2, sendBytes2.Length, SocketFlags.None)

        bytesRecd = mySocket.Receive(recvBuffer, recvBuffer.Length, SocketFlags.None)
        strRet = utf8.GetString(recvBuffer, 0, bytesRecd)

        While (bytesRecd > 0)
            bytesRecd = mySocket.Receive(recvBuffer, recvBuffer.Length, SocketFlags.None)
            strRet = strRet + utf8.GetString(recvBuffer, 0, bytesRecd)
        End While

        Return strRet
    End Function


End Class
End Namespace
