' Holds one Active Directory domain slot as three strings: an index, an entry flag and a domain
' name, starting as "1", "False" and "". The class serializes under the type name
' ActiveDirectoryDomainInfo. Copy and Equals work member by member over those three values.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Imports System

Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType("ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

        Private myIndex As String = "1"
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Entry is text, not Boolean, so it serializes exactly as written and Equals compares it
        ''' literally.
        ''' </summary>
        Private myEntry As String = "False"
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Private myActiveDirectoryDomain As String = ""
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

#Region " Constructor "

        Public Sub New()
        End Sub

#End Region

        '-----------------------------------------------------
        ' メンバー関数
        '-----------------------------------------------------
#Region " Copy "

        ''' <summary>
        ''' Strings are immutable, so assigning them makes a copy fully independent of the source.
        ''' </summary>
        Public Function Copy() As CActiveDirectoryDomainInfo
            Dim objInfo As CActiveDirectoryDomainInfo

            objInfo = New CActiveDirectoryDomainInfo
            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
            End With

            Return objInfo
        End Function

#End Region

#Region " Equals "
        ''' <summary>
        ''' Compares all three values ordinally and case-sensitively, stopping at the first
        ''' mismatch; for example, Entry "False" and "false" differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean

            With objInfo
                If Not (Me.Index.Equals(.Index)) Then
                    Return False
                End If
                If Not (Me.Entry.Equals(.Entry)) Then
                    Return False
                End If
                If Not (Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain)) Then
                    Return False
                End If
                Return True
            End With
        End Function
#End Region

    End Class

End Namespace
