' Holds one DNS search domain entry as two strings, an index and a domain name, which
' XmlSerializer writes in the given XML namespace. Copy and Equals give the value-style
' duplication and comparison that CDnsSearchDomainList builds on.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
   Public Class CDnsSearchDomain
        Private myIndex As String
        Private myDomainName As String
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property DomainName() As String
            Get

                Return myDomainName

            End Get
            Set(ByVal Value As String)

                myDomainName = Value

            End Set
        End Property

        ''' <summary>
        ''' Both fields start as empty strings rather than Nothing, so Equals on a freshly built
        ''' instance can call String.Equals on them without a null reference.
        ''' </summary>
        Public Sub New()
            myIndex = ""
            myDomainName = ""
        End Sub

        Public Function Copy() As CDnsSearchDomain
            Dim objInfo As New CDnsSearchDomain()
            With objInfo
                .Index = Index
                .DomainName = DomainName
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares Index, then DomainName, with ordinal, case-sensitive String.Equals and stops at
        ''' the first difference. objInfo and this instance's strings must not be Nothing, or the
        ''' call throws; a Nothing field on objInfo only yields False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDnsSearchDomain) As Boolean
            With objInfo
                If Index.Equals(.Index) = False Then
                    Return False
                End If
                If DomainName.Equals(.DomainName) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
