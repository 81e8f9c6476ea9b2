' Holds administrator contact details as three strings. Copy makes a field-by-field clone, and
' Equals compares all three as ordinal text.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Admin 情報[M00054]
    ''' </summary>
    Public Class CAdmin
        Private myName As String = ""
        Private myInternalTelephone As String = ""
        Private myAddress As String = ""

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        Public Property InternalTelephone() As String
            Get
                Return Me.myInternalTelephone
            End Get
            Set(ByVal value As String)
                Me.myInternalTelephone = value
            End Set
        End Property

        Public Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal Value As String)
                Me.myAddress = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        ''' <summary>
        ''' Each string is assigned directly. Strings are immutable, so the clone and the source
        ''' never affect each other.
        ''' </summary>
        Public Function Copy() As CAdmin
            Dim admin As New CAdmin
            With admin
                .Name = Me.Name
                .InternalTelephone = Me.InternalTelephone
                .Address = Me.Address
            End With
            Return admin
        End Function

        ''' <summary>
        ''' Returns False at the first field that differs. The argument and this instance's fields
        ''' must not be Nothing, or the Equals calls throw NullReferenceException. Because it
        ''' overloads Object.Equals, this version is chosen only when the argument is typed CAdmin.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAdmin) As Boolean
            With objInfo
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.InternalTelephone.Equals(.InternalTelephone) Then
                    Return False
                End If
                If Not Me.Address.Equals(.Address) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
