' Holds one Active Directory ticket setting, a reusable time kept as text with default "60",
' serialized under the type name ActiveDirectoryTicket, with Copy and Equals over that single
' value.
Option Strict On

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Ticket for active directory
    ''' </summary>
    <Xml.Serialization.XmlType("ActiveDirectoryTicket")> _
    Public Class CActiveDirectoryTicket

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' do nothing
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' reusable time
        ''' </summary>
        Private myReusableTime As String = "60"

        ''' <summary>
        ''' XmlSerializer names the element after the property, so the value appears as
        ''' ReusableTimeV2 while the field keeps the shorter name.
        ''' </summary>
        Public Property ReusableTimeV2() As String
            Get
                Return myReusableTime
            End Get
            Set(ByVal Value As String)
                myReusableTime = Value
            End Set
        End Property

#End Region

#Region "Methods have to override"

        Public Function Copy() As CActiveDirectoryTicket
            Dim copyObj As New CActiveDirectoryTicket

            With copyObj
                .ReusableTimeV2 = Me.ReusableTimeV2
            End With

            Return copyObj
        End Function

        ''' <summary>
        ''' Uses an ordinal string comparison, so "60" and "060" differ. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean
            With CType(objInfo, CActiveDirectoryTicket)
                If Me.ReusableTimeV2.Equals(.ReusableTimeV2) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
