' Holds a user type, a user name and a password as strings, each empty by default. Copy produces a
' new object with the same three values and Equals compares all three exactly, so two records
' naming the same user but holding different passwords are unequal.
Imports System

Namespace Common
    ''' <summary>
    ''' Description of CCommonOperatorInf.
    ''' </summary>
    Public Class CCommonOperatorInf


#Region "メンバー変数、プロパティ"
        Private myUserType As String = ""
        Public Property UserType() As String
            Get
                Return Me.myUserType
            End Get
            Set(ByVal value As String)
                Me.myUserType = value
            End Set
        End Property
        Private myUserName As String = ""
        Public Property UserName() As String
            Get
                Return Me.myUserName
            End Get
            Set(ByVal value As String)
                Me.myUserName = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as plain text in the object; Copy passes it to the duplicate and Equals compares
        ''' it like the other fields.
        ''' </summary>
        Private myPassword As String = ""
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal value As String)
                Me.myPassword = value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        Public Function Copy() As CCommonOperatorInf
            Dim objCopy As New CCommonOperatorInf()
            With objCopy
                .UserType = Me.UserType
                .UserName = Me.UserName
                .Password = Me.Password
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' UserType, UserName and Password are checked in that order; "Admin" and "admin" differ
        ''' because the comparison is case-sensitive.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonOperatorInf) _
                                         As [Boolean]
            With objInfo
                If Me.UserType.Equals(.UserType) = False Then
                    Return False
                End If
                If Me.UserName.Equals(.UserName) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


    End Class
End Namespace
