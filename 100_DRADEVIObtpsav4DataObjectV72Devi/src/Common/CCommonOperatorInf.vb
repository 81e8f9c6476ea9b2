' Carries operator credentials as three strings: a user type, a user name and a password. All
' three start empty. Copy gives a new object holding the same three strings, so the password text
' goes into the clone unchanged. Equals compares user type, user name and password in that order,
' each ordinally, and reports False at the first difference.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 管理者情報クラス
    ''' </summary>
    Public Class CCommonOperatorInf
#Region "管理者情報メンバー変数"
        'ユーザ種別
        Private myUserType As String
        'ユーザ名
        Private myUserName As String
        'パスワード
        Private myPassword As String
#End Region

#Region "プロパティー"
        'ユーザ種別
        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal Value As String)
                myUserType = Value
            End Set
        End Property
        'ユーザ名
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        'パスワード
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Empty defaults keep all three fields non-null for Equals.
        ''' </summary>
        Public Sub New()
            myUserType = ""
            myUserName = ""
            myPassword = ""
        End Sub
#End Region


        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonOperatorInf
            Dim objClone As CCommonOperatorInf

            objClone = New CCommonOperatorInf()
            objClone.UserType = UserType
            objClone.UserName = UserName
            ' The password is copied along with the other fields, so the clone carries the same
            ' credential.
            objClone.Password = Password

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonOperatorInf) As Boolean
            Dim objFrom As CCommonOperatorInf

            ' Two operators with the same user type and name but different passwords pass two
            ' checks and compare unequal at the last step.
            objFrom = CType(objInfo, CCommonOperatorInf)
            'ユーザ種別比較
            If (Me.UserType.Equals(objFrom.UserType) = False) Then Return False
            'ユーザ名比較
            If (Me.UserName.Equals(objFrom.UserName) = False) Then Return False
            'パスワード比較
            If (Me.Password.Equals(objFrom.Password) = False) Then Return False
            objFrom = Nothing
            Return True
        End Function
    End Class
End Namespace
