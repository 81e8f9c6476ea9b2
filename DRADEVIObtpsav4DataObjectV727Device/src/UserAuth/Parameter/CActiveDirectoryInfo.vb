Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Directory domain and timeout, both kept as text.
    ''' </summary>
    <XmlType(TypeName:="ActiveDirectoryInfo")>
    Public Class CActiveDirectoryInfo
        Private myActiveDirectoryDomain As String
        Private myActiveDirectoryTimeout As String

        Public Property ActiveDirectoryDomain() As String
            Get
                Return Me.myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryDomain = Value
            End Set
        End Property

        Public Property ActiveDirectoryTimeout() As String
            Get
                Return Me.myActiveDirectoryTimeout
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryTimeout = Value
            End Set
        End Property

        Public Sub New()
            Me.myActiveDirectoryDomain = ""
            ' The timeout is text, so Equals treats "60" and "060" as different values.
            Me.myActiveDirectoryTimeout = "60"
        End Sub

        Public Function Copy() As CActiveDirectoryInfo
            Dim objNewInstance As New CActiveDirectoryInfo()
            With objNewInstance
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
                .ActiveDirectoryTimeout = Me.ActiveDirectoryTimeout
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' objInfo and both fields must not be Nothing. Comparison is ordinal and case-sensitive,
        ''' so "Corp" and "corp" differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
            With objInfo
                If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then
                    Return False
                End If
                If Me.ActiveDirectoryTimeout.Equals(.ActiveDirectoryTimeout) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
