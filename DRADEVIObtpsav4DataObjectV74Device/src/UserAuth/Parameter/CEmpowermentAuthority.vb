Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Authority given to a user: administrator and box administrator. Admin and BoxAdmin hold
    ''' "True" or "False" as text, like CAuthMode.BoxAdmin; IsAdmin and IsBoxAdmin read and write
    ''' them as Boolean.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CEmpowermentAuthority

        Private myAdmin As String
        Private myBoxAdmin As String

        Public Property Admin() As String
            Get
                Return Me.myAdmin
            End Get
            Set(ByVal value As String)
                Me.myAdmin = value
            End Set
        End Property

        Public Property BoxAdmin() As String
            Get
                Return Me.myBoxAdmin
            End Get
            Set(ByVal value As String)
                Me.myBoxAdmin = value
            End Set
        End Property

        ''' <summary>
        ''' CBool of Admin, so "true" and "True" both read as True; text that is not a Boolean
        ''' throws.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAdmin() As Boolean
            Get
                Return CBool(myAdmin)
            End Get
            Set(ByVal value As Boolean)
                myAdmin = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsBoxAdmin() As Boolean
            Get
                Return CBool(myBoxAdmin)
            End Get
            Set(ByVal value As Boolean)
                myBoxAdmin = CStr(value)
            End Set
        End Property

        Public Sub New()
            myAdmin = "False"
            myBoxAdmin = "False"
        End Sub

        Public Function Copy() As CEmpowermentAuthority
            Dim objNewInstance As New CEmpowermentAuthority
            With objNewInstance
                .Admin = Me.Admin
                .BoxAdmin = Me.BoxAdmin
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Compared as Booleans, not as text, so "true" equals "True". objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEmpowermentAuthority) As Boolean
            With objInfo
                If Not Me.IsAdmin.Equals(.IsAdmin) Then Return False
                If Not Me.IsBoxAdmin.Equals(.IsBoxAdmin) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
