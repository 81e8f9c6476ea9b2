' Holds one DNS server entry of index, priority and address, all kept as strings and all starting
' as "". It has no XmlType attribute, so XmlSerializer uses the class name as its type name. Copy
' and Equals cover all three fields, and both server list classes build their own Copy and Equals
' on them.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    Public Class CDnsServer
        Private myIndex As String
        Private myPriority As String
        Private myIpAddress As String
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property Priority() As String
            Get
                Return myPriority
            End Get
            Set(ByVal Value As String)
                myPriority = Value
            End Set
        End Property
        Public Property IpAddress() As String
            Get
                Return myIpAddress
            End Get
            Set(ByVal Value As String)
                myIpAddress = Value
            End Set
        End Property
        ''' <summary>
        ''' Starting from "" lets Equals call String.Equals without meeting Nothing unless a setter
        ''' stores it.
        ''' </summary>
        Public Sub New()
            myIndex = ""
            myPriority = ""
            myIpAddress = ""
        End Sub

        Public Function Copy() As CDnsServer
            Dim objInfo As New CDnsServer()
            With objInfo
                .Index = Index
                .Priority = Priority
                .IpAddress = IpAddress
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares ordinally as text, so priorities "1" and "01", or two spellings of one address,
        ''' count as different. A Nothing argument or a Nothing field in this object throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDnsServer) As Boolean
            With objInfo
                If Index.Equals(.Index) = False Then
                    Return False
                End If
                If Priority.Equals(.Priority) = False Then
                    Return False
                End If
                If IpAddress.Equals(.IpAddress) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
