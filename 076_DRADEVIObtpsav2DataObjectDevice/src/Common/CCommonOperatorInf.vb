' Holds an operator's identity as three strings: user type, user name and password. All three
' start as "". Copy transfers them to a new instance, and Equals compares them ordinally in the
' order UserType, UserName, Password. The password is kept and copied as plain text like the other
' two fields.
Option Strict On
Option Explicit On

Namespace Common
    ''' <summary>
    ''' 機器の全てのページ共通のデータエリアのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Common")> _
    Public Class CCommonOperatorInf
#Region "インスタンス変数"
        ''' <summary>ユーザー種別</summary>
        ''' <remarks></remarks>
        Private myUserType As String
        ''' <summary>ユーザー名称</summary>
        ''' <remarks></remarks>
        Private myUserName As String
        ''' <summary>パスワード</summary>
        ''' <remarks></remarks>
        Private myPassword As String
#End Region 'インスタンス変数

#Region "プロパティ"
        ''' <summary>ユーザー種別を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal Value As String)
                ' The user type is stored as text without validation.
                myUserType = Value
            End Set
        End Property
        ''' <summary>ユーザー名称を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                ' The user name is kept verbatim, so case differences matter to Equals.
                myUserName = Value
            End Set
        End Property
        ''' <summary>パスワードを取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                ' The password string is stored as given and is included in both Copy and Equals.
                myPassword = Value
            End Set
        End Property
#End Region 'プロパティ

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'データ初期化
            'ユーザー種別をコピー
            myUserType = ""
            'ユーザー名称をコピー
            myUserName = ""
            'パスワードをコピー
            myPassword = ""

        End Sub
#End Region 'コンストラクタ

#Region "メソッド"
        ''' <summary>指定したクラスのデータを自クラスにコピーする</summary>
        ''' <returns>CCommonOperatorInf</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonOperatorInf
            'CCommonOperatorInfの新規インスタンス生成
            Dim objNew As New CCommonOperatorInf

            '新しいインスタンスに値をコピーする
            With objNew
                ' Strings are immutable, so the clone's fields cannot be changed through this
                ' object.
                .UserType = UserType      'ユーザー種別をコピー
                .UserName = UserName      'ユーザー名称をコピー
                .Password = Password      'パスワードをコピー
            End With

            'クローンを返す
            Return objNew
        End Function
        ''' <summary>指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す</summary>
        ''' <returns>True=等しい/False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonOperatorInf) As Boolean
            ' Applies only to CCommonOperatorInf-typed arguments; a Nothing argument raises
            ' NullReferenceException on the first read.
            Dim objTarget As CCommonOperatorInf     '比較元

            objTarget = objInfo

            'ユーザー種別が不一致の場合False
            If (Not UserType.Equals(objTarget.UserType)) Then
                Return False
            End If
            'ユーザー名称が不一致の場合False
            If (Not UserName.Equals(objTarget.UserName)) Then
                Return False
            End If
            'パスワードが不一致の場合False
            If (Not Password.Equals(objTarget.Password)) Then
                Return False
            End If

            ' Type, name and password all matched exactly.
            Return True
        End Function

#End Region

    End Class
End Namespace
