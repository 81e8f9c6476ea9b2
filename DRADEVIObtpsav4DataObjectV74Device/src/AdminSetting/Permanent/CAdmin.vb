' Holds an administrator's name, internal telephone number and address as strings, with Copy and
' Equals working member by member.
Namespace AdminSetting.Permanent
Public Class CAdmin
    Private myName As String
    Public Property Name() As String
        Get
            Return Me.myName
        End Get
        Set(ByVal Value As String)
            Me.myName = Value
        End Set
    End Property
    Private myInternalTelephone As String
    Public Property InternalTelephone() As String
        Get
            Return Me.myInternalTelephone
        End Get
        Set(ByVal Value As String)
            Me.myInternalTelephone = Value
        End Set
    End Property
    Private myAddress As String
    Public Property Address() As String
        Get
            Return Me.myAddress
        End Get
        Set(ByVal Value As String)
            Me.myAddress = Value
        End Set
    End Property


    ''' <summary>
    ''' The three fields start as empty strings, so Equals can call String.Equals on them for a
    ''' newly constructed object.
    ''' </summary>
    Public Sub New()
        Me.myName = ""
        Me.myInternalTelephone = ""
        Me.myAddress = ""
    End Sub

    Public Function Copy() As CAdmin
        Dim aAdmin As New CAdmin
        aAdmin.Name = Me.Name
        aAdmin.InternalTelephone = Me.InternalTelephone
        aAdmin.Address = Me.Address
        Return aAdmin
    End Function

    Public Overloads Function Equals(ByVal objInfo As CAdmin) As Boolean
        ' objInfo must not be Nothing. The fields are compared in order with ordinal,
        ' case-sensitive String.Equals, and the first difference returns False.
        With objInfo
            If Not Me.Name.Equals(.Name) Then
                Return False
            ElseIf Not Me.InternalTelephone.Equals(.InternalTelephone) Then
                Return False
            ElseIf Not Me.Address.Equals(.Address) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

End Class
End Namespace
