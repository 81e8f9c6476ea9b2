' Holds the Active Directory ticket reusable time as text, with Copy producing a new object
' holding the same string and Equals comparing it ordinally.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
<XmlType(Namespace:="DataObjectV32.Device.UserAuth.Parameter")> _
Public Class CActiveDirectoryTicket

#Region "Private Value "
    Private myReusableTime As String
#End Region

#Region " Public Value "
    Public Property ReusableTime() As String
        Get
            Return Me.myReusableTime
        End Get
        Set(ByVal value As String)
            Me.myReusableTime = value
        End Set
    End Property
#End Region

    Public Sub New()
        ' The time starts as an empty string, so Equals can be called on a fresh object without
        ' meeting Nothing.
        myReusableTime = ""
    End Sub

    Public Function Copy() As CActiveDirectoryTicket
        Dim objInfo As New CActiveDirectoryTicket

        With objInfo

            .ReusableTime = Me.ReusableTime

        End With

        Return objInfo
    End Function

    Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean

        With objInfo
            If Me.ReusableTime.Equals(.ReusableTime) = False Then
                Return False
            End If
        End With

        Return True
    End Function

End Class
End Namespace
