' Holds a single Active Directory domain name as text, starting empty, with Copy producing a new
' object holding the same string and Equals comparing it.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
<XmlType(Namespace:="DataObjectV32.Device.UserAuth.Parameter")> _
Public Class CActiveDirectoryInfo

#Region "Private Value "
    Private myActiveDirectoryDomain As String
#End Region

#Region " Public Value "
    Public Property ActiveDirectoryDomain() As String
        Get
            Return Me.myActiveDirectoryDomain
        End Get
        Set(ByVal value As String)
            Me.myActiveDirectoryDomain = value
        End Set
    End Property
#End Region

    Public Sub New()
        myActiveDirectoryDomain = ""
    End Sub

    Public Function Copy() As CActiveDirectoryInfo
        Dim objInfo As New CActiveDirectoryInfo

        With objInfo

            .ActiveDirectoryDomain = Me.ActiveDirectoryDomain

        End With

        Return objInfo
    End Function

    ''' <summary>
    ''' String.Equals is ordinal and case-sensitive, so "CORP" and "corp" differ; a Nothing argument
    ''' raises NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean

        With objInfo
            If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then
                Return False
            End If
        End With

        Return True
    End Function

End Class
End Namespace
