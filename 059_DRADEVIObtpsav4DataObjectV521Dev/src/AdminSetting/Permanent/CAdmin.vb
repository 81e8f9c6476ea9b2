' Stores an administrator's name, internal telephone and address as strings that start empty. Copy
' produces a field-by-field duplicate and the typed Equals compares all three.
Namespace AdminSetting.Permanent

    Public Class CAdmin

        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Private myInternalTelephone As String = ""
        Public Property InternalTelephone() As String
            Get
                Return myInternalTelephone
            End Get
            Set(ByVal value As String)
                myInternalTelephone = value
            End Set
        End Property

        Private myAddress As String = ""
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property

        Public Function Copy() As CAdmin
            Dim admin As New CAdmin
            With admin
                .Name = Me.Name
                .InternalTelephone = Me.InternalTelephone
                .Address = Me.Address
            End With
            Return admin
        End Function

        Public Overloads Function Equals(ByVal objInfo As CAdmin) As Boolean
            With objInfo
                ' Checks Name, InternalTelephone and Address in that order with ordinal
                ' String.Equals and returns False at the first difference. A Nothing argument
                ' raises NullReferenceException, and so does any property of this instance that
                ' was set to Nothing.
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.InternalTelephone.Equals(.InternalTelephone) = False Then
                    Return False
                End If
                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
