' Carries a user type, user name and password as plain strings. Copy duplicates all three, and
' Equals requires all three to match.
Namespace Common
    Public Class CCommonOperatorInf

        Private myUserType As String = ""
        Public Property UserType() As String
            Set(ByVal value As String)
                myUserType = value
            End Set
            Get
                Return myUserType
            End Get
        End Property
        Private myUserName As String = ""
        Public Property UserName() As String
            Set(ByVal value As String)
                myUserName = value
            End Set
            Get
                Return myUserName
            End Get
        End Property
        Private myPassword As String = ""
        Public Property Password() As String
            Set(ByVal value As String)
                myPassword = value
            End Set
            Get
                Return myPassword
            End Get
        End Property

        ''' <summary>
        ''' All three strings, the password included, go into the new instance, so the duplicate
        ''' carries the same credentials.
        ''' </summary>
        Public Function Copy() As CCommonOperatorInf
            Dim cpyCCommonOperatorInf As CCommonOperatorInf = New CCommonOperatorInf
            cpyCCommonOperatorInf.UserType = Me.UserType


            cpyCCommonOperatorInf.UserName = Me.UserName


            cpyCCommonOperatorInf.Password = Me.Password


            Copy = cpyCCommonOperatorInf

        End Function
        ''' <summary>
        ''' Ordinal comparison in the order UserType, UserName, Password. Names differing only by
        ''' case, such as "Admin" and "admin", are unequal. A Nothing argument throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonOperatorInf) As Boolean
            With objInfo
                If Not Me.UserType.Equals(.UserType) Then
                    Return False
                End If
                If Not Me.UserName.Equals(.UserName) Then
                    Return False
                End If

                ' Because Password is included, two entries for the same user with different
                ' passwords are not equal.
                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If

            End With

            Return True
        End Function
    End Class
End Namespace
