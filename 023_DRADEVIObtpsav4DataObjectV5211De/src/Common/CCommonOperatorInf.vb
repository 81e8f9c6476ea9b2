' Holds a user type, user name and password as strings, with a value copy and a field-by-field
' comparison.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonOperatorInf
        ''' <summary>
        ''' All three fields start as "" and are never validated here.
        ''' </summary>
        Private myUserType As String = ""
        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal Value As String)
                myUserType = Value
            End Set
        End Property
        Private myUserName As String = ""
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        ''' <summary>
        ''' The password is stored, copied and compared as an ordinary string, like the other two
        ''' fields.
        ''' </summary>
        Private myPassword As String = ""
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        ''' <summary>
        ''' The copy shares the string values, which is enough since strings are immutable.
        ''' </summary>
        Public Function Copy() As CCommonOperatorInf
            Dim objCopyInstance As CCommonOperatorInf = New CCommonOperatorInf()
            With objCopyInstance
                .UserType = Me.UserType
                .UserName = Me.UserName
                .Password = Me.Password
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' Ordinal, case-sensitive comparison, so user names that differ only in case are unequal;
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonOperatorInf) As Boolean
            Dim objOtherInstance As CCommonOperatorInf = objInfo
            If Me.UserType.Equals(objOtherInstance.UserType) = False Then Return False
            If Me.UserName.Equals(objOtherInstance.UserName) = False Then Return False
            If Me.Password.Equals(objOtherInstance.Password) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
