' Holds a user type, user name and password as text, with a value copy and a field-by-field
' comparison that both include the password.
Namespace Common
    Public Class CCommonOperatorInf

        Private myUserType As String
        Private myUserName As String
        ''' <summary>
        ''' The password is held, copied and compared as an ordinary String just like the other two
        ''' fields.
        ''' </summary>
        Private myPassword As String

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal Value As String)
                myUserType = Value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Sub New()
            ' All three start as empty strings, so a new instance copies and compares without
            ' meeting Nothing.
            myUserType = ""
            myUserName = ""
            myPassword = ""
        End Sub

        '**************************************************
        ' 機能　：オブジェクトコピー
        '**************************************************
        Public Function Copy() As CCommonOperatorInf
            ' A new object receives the same three string references; strings are immutable, so
            ' the copies are independent.
            Dim instance As New CCommonOperatorInf

            With instance
                .UserType = UserType
                .UserName = UserName
                .Password = Password
            End With
            Copy = instance
        End Function

        '**************************************************
        ' 機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Function Equals(ByVal objInfo As CCommonOperatorInf) As Boolean
            With objInfo
                ' Fields are compared ordinally and case-sensitively in the order UserType,
                ' UserName, Password; e.g. a user name "Admin" against "admin" returns False
                ' before the password is read.
                If Me.UserType.Equals(.UserType) = False Then
                    Return False
                ElseIf Me.UserName.Equals(.UserName) = False Then
                    Return False
                ElseIf Me.Password.Equals(.Password) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
