' Turns a network adapter address stored as bytes under the application's NIC registry key into an
' uppercase hex string, which CProviderDataController uses as part of its password key.
Namespace Utility
    '+--------------------------------------------------------------------------------------
    ' Class Name: NetworkUtl
    ' Function: 
    ' Create Date: 2006-10-11
    ' Modify Date: 2006-10-13
    ' Modify Date: Feb/4/2013
    '+--------------------------------------------------------------------------------------
    Public Class NetworkUtl
        Private Shared Function GetMacAddressFromRegistry() As Byte()

            Dim mReg As New CRegistry("NIC")
            If mReg.HasValue("MAC") Then
                Return mReg.GetValue("MAC")
            End If
            ' With no stored MAC value the result is a one-element array, because a VB array bound
            ' gives the upper index, not the length.
            Return New Byte(0) {}
        End Function

        '****************************************************************************
        'Name   :  GetMacAddressForKey
        'Function	 : Get Mac Address
        'Parameter:None
        'Return   :	 Mac Address
        'Created  :Oct 11 2006
        '****************************************************************************
        Friend Shared Function GetMacAddressForKey() As String

            Dim strAddr As String = ""
            Try

                Dim arrMac As Byte() = GetMacAddressFromRegistry()

                For i As Integer = 0 To arrMac.Length - 1
                    ' Each byte becomes two uppercase hex digits, e.g. the bytes 0A and FF give
                    ' "0AFF".
                    strAddr += arrMac(i).ToString("X2")
                Next

                Return strAddr
            Catch ex As Exception
                ' Any failure, such as a stored value that is not a byte array, returns an empty
                ' string instead of an exception.
                Return ""
            End Try

        End Function


    End Class
End Namespace
