' Holds one domain entry as text: an index, an entry flag and the domain string, with a Boolean
' view of the flag left out of XML. A new entry has Entry set to "False". Copy builds an
' independent instance field by field, and Equals compares all three fields with ordinal string
' comparison; the domain list calls both item by item.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CMailReceiveSmtpDomainInfo
        Private myIndex As String
        Private myEntry As String
        Private myDomain As String

        Public Sub New()
            myIndex = ""
            myEntry = "False"
            myDomain = ""
        End Sub

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Public Property Domain() As String
            Get
                Return myDomain
            End Get
            Set(ByVal value As String)
                myDomain = value
            End Set
        End Property

        Public Function Copy() As CMailReceiveSmtpDomainInfo
            Dim tmp As New CMailReceiveSmtpDomainInfo
            With tmp
                .Index = Me.Index
                .Entry = Me.Entry
                .Domain = Me.Domain
            End With
            Return tmp
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpDomainInfo) As Boolean
            With CType(objInfo, CMailReceiveSmtpDomainInfo)
                ' objInfo and every field on both sides must be non-Nothing, or the comparison
                ' throws.
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Entry.Equals(.Entry) = False Then
                    Return False
                End If
                If Me.Domain.Equals(.Domain) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Converts the Entry text with VB's string-to-Boolean rules: "True", "False" and numeric
        ''' text convert, and any other text throws InvalidCastException. The setter stores "True"
        ''' or "False", unlike the "On"/"Off" text of CMailReceiveSmtpDomain.Enable.
        ''' </summary>
        <XmlIgnore()> Public Property IsEntry() As Boolean
            Get
                Return myEntry
            End Get
            Set(ByVal Value As Boolean)
                myEntry = Value
            End Set
        End Property
    End Class

End Namespace
