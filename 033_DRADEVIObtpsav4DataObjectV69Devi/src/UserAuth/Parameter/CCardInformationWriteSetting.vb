#Region " Option,Imports "

Option Strict On
Option Explicit On

Imports System.Xml.Serialization

#End Region

Namespace UserAuth.Parameter
    ''' <summary>
    ''' カード情報書き込み設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("CardInformationWriteSetting")> _
    Public Class CCardInformationWriteSetting

        'フィールド情報

        ''' <summary>
        ''' 機能制限ON時の文字列('On')
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' 機能制限OFF時の文字列('Off')
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String

        ''' <summary>
        ''' UserName
        ''' </summary>
        ''' <remarks></remarks>
        Private myUserName As String

        ''' <summary>
        ''' 優先表示名
        ''' </summary>
        ''' <remarks></remarks>
        Private myPriorityUserName As String

        ''' <summary>
        ''' 本人名表示名
        ''' </summary>
        ''' <remarks></remarks>
        Private myAlternateUserName As String
        Private myUserNameSelect As String
        Private myRegistIccInfoServer As String

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' UserName
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property

        ''' <summary>
        ''' 優先表示名
        ''' </summary>
        ''' <value>優先表示名</value>
        ''' <returns>優先表示名</returns>
        ''' <remarks></remarks>
        Public Property PriorityUserName() As String
            Get
                Return myPriorityUserName
            End Get
            Set(ByVal value As String)
                myPriorityUserName = value
            End Set
        End Property

        ''' <summary>
        ''' 本人名表示名
        ''' </summary>
        ''' <value>本人名表示名</value>
        ''' <returns>本人名表示名</returns>
        ''' <remarks></remarks>
        Public Property AlternateUserName() As String
            Get
                Return myAlternateUserName
            End Get
            Set(ByVal value As String)
                myAlternateUserName = value
            End Set
        End Property

        ''' <summary>
        ''' 行の状態
        ''' </summary>
        ''' <remarks></remarks>
        Public Property UserNameSelect() As String
            Get
                Return myUserNameSelect
            End Get
            Set(ByVal value As String)
                myUserNameSelect = value
            End Set
        End Property

        Public Property RegistIccInfoServer() As String
            Get
                Return myRegistIccInfoServer
            End Get
            Set(ByVal value As String)
                myRegistIccInfoServer = value
            End Set
        End Property

        Private myEditFlag As Common.CEnumDefine.EEditFlag


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' EditFlag starts as NotRegistered. It is XmlIgnore, so an object read back from XML
            ' also starts as NotRegistered and carries only Enable and the three name strings.
            myEnable = COMMON_OFF
            myUserName = "" '名前情報

            '2017.11.17詳細Ver追加
            myPriorityUserName = "" '優先表示名称
            myAlternateUserName = "" '本人名表示名称
            myUserNameSelect = ""
            myRegistIccInfoServer = ""
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCardInformationWriteSetting
            Dim objNew As CCardInformationWriteSetting

            '新しいオブジェクトの生成
            objNew = New CCardInformationWriteSetting()

            With objNew
                '内容のコピー
                .Enable = Enable
                .UserName = UserName

                .PriorityUserName = PriorityUserName
                .AlternateUserName = AlternateUserName
                .UserNameSelect = UserNameSelect
                .RegistIccInfoServer = RegistIccInfoServer
                ' EditFlag is carried over by Copy but left out of Equals. Objects that differ
                ' only in edit state therefore compare equal.
                .EditFlag = EditFlag
            End With
            'オブジェクトを返す
            Return objNew

        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">入力オブジェクト</param>
        ''' <returns>True:同一,False:以外</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCardInformationWriteSetting) As Boolean

            ' objInfo must not be Nothing, and none of this object's four strings may be Nothing.
            ' A Nothing string on objInfo's side only gives False.
            With objInfo
                '内容の比較
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If UserName.Equals(.UserName) = False Then
                    Return False
                End If

                '2017.11.17詳細Ver追加
                If PriorityUserName.Equals(.PriorityUserName) = False Then
                    Return False
                End If
                If AlternateUserName.Equals(.AlternateUserName) = False Then
                    Return False
                End If
                If String.Equals(UserNameSelect, .UserNameSelect) = False Then
                    Return False
                End If
                If String.Equals(RegistIccInfoServer, .RegistIccInfoServer) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' EditFlag
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' EditFlagがエラーかをチェックする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both OnError and OnErrorDuplicate count as errors. Every other state, including
            ' NotRegistered, does not.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' EditFlagが編集されたかをチェックする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited. NotRegistered and both error states return False.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified

                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 詳細性用： Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' A missing or empty Enable reads as off without changing the field. "On" in any
                ' letter case reads as on.
                If String.IsNullOrEmpty(myEnable) = False _
                    AndAlso myEnable.ToUpper.Equals(COMMON_ON.ToUpper) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
