' Holds operator credentials as three strings (a user type noted as Admin or General, a user name
' and a password) with copy and compare helpers. The password is kept, copied and compared as
' plain text, so any copy carries it too.
Option Strict On

Namespace Common
''' <summary>
''' Operator
''' </summary>
''' <remarks></remarks>
Public Class CCommonOperatorInf

#Region "プロパティ"
    ''' <summary>
    ''' Admin,General
    ''' </summary>
    ''' <remarks></remarks>
    Private myUserType As String = ""
    ''' <summary>
    ''' Admin,General
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UserType() As String
        Get
            Return Me.myUserType
        End Get
        Set(ByVal Value As String)
            ' Any string is accepted, and nothing here limits the value to Admin or General.
            Me.myUserType = Value
        End Set
    End Property


    ''' <summary>
    ''' 認証情報：UserName
    ''' </summary>
    ''' <remarks></remarks>
    Private myUserName As String = ""
    ''' <summary>
    ''' 認証情報：UserName
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UserName() As String
        Get
            Return Me.myUserName
        End Get
        Set(ByVal Value As String)
            Me.myUserName = Value
        End Set
    End Property

    ''' <summary>
    ''' 認証情報：Password
    ''' </summary>
    ''' <remarks></remarks>
    Private myPassword As String = ""
    ''' <summary>
    ''' 認証情報：Password
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Password() As String
        Get
            Return Me.myPassword
        End Get
        Set(ByVal Value As String)
            Me.myPassword = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "Function"

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー結果</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CCommonOperatorInf

        ' All three strings, password included, are assigned across. Strings are immutable, so the
        ' copy is independent.
        Dim cls As New CCommonOperatorInf

        With cls
            .UserType = Me.UserType
            .UserName = Me.UserName
            .Password = Me.Password
        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonOperatorInf) As Boolean

        ' Compares user type, user name and password in that order with ordinal, case-sensitive
        ' String.Equals, returning False at the first mismatch, so "Admin" vs "admin" fails before
        ' the names are checked. objInfo must not be Nothing.
        With objInfo
            If Not (Me.UserType.Equals(.UserType)) Then
                Return False
            End If
            If Not (Me.UserName.Equals(.UserName)) Then
                Return False
            End If
            If Not (Me.Password.Equals(.Password)) Then
                Return False
            End If
        End With

        ' Reached only when all three strings match.
        Return True

    End Function

#End Region


End Class
End Namespace
