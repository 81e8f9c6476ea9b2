' Holds the device's common authentication settings as strings that are written to and read from
' XML under the name CommonMode, along with a nested CIPAddressRangeSettings. The string
' properties are what the serializer writes. The Is... properties are XmlIgnore Boolean views over
' those same fields, so setting one changes the serialized text. The constructor gives each field
' a default, and Copy fills a new instance field by field with a deep copy of the nested settings.
' Equals compares field by field, some fields as raw text and some through their Boolean views.
#Region " Option,Imports "

Option Strict On
Option Explicit On

Imports System.Xml.Serialization

#End Region

Namespace UserAuth.Parameter
    ''' <summary>
    ''' 認証共通情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("CommonMode")> _
    Public Class CCommonMode

        'フィールド情報
        Private myLimitAction As String
        ''' <summary>
        ''' Holds "True", "False" or COMMON_BLACKONLY. The Boolean view reads BlackOnly as printing
        ''' allowed.
        ''' </summary>
        Private myNoAuthPrintOn As String
        Private myNoAuthPullScanOn As String
        Private myLogOutSetting As String
        Private myLogoutDisplaySetting As String
        Private mySelectLimitFunctionLogin As String
        ''' <summary>
        ''' The constructor creates this nested object, and Copy and Equals both call methods on it,
        ''' so setting the property to Nothing makes those calls throw.
        ''' </summary>
        Private myIPAddressRangeSettings As CIPAddressRangeSettings

        ''' <summary>
        ''' 機能制限Action初期値
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LimitAction_Passing As String = "Passing"
        ''' <summary>
        ''' These are the values for LimitAction. The constructor starts from LimitAction_Passing,
        ''' and Equals compares LimitAction case-sensitively, so only these exact spellings match.
        ''' </summary>
        Public Const LimitAction_NoPassing As String = "NoPassing"
        Public Const LimitAction_Delete As String = "Delete"

        ''' <summary>
        ''' This pair holds the same text as COMMON_ON and COMMON_OFF. IsLogoutDisplaySetting uses
        ''' this pair, while IsSelectLimitFunctionLogin uses the COMMON pair.
        ''' </summary>
        Public Const LogoutDisplaySetting_On As String = "On"
        Public Const LogoutDisplaySetting_Off As String = "Off"


        ''' <summary>
        '''  機能制限ON時の文字列('On')
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        '''  機能制限OFF時の文字列('Off')
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' NoAuthPrintOn黒のみ印刷許可時の文字列('BlackOnly')
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_BLACKONLY As String = "BlackOnly" '黒のみ印刷許可 2017.10.18add


        ''' <summary>
        ''' 機能制限Action
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LimitAction() As String
            Get
                Return myLimitAction
            End Get
            Set(ByVal value As String)
                myLimitAction = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報を登録していないユーザーの持つカードが利用された場合の印刷を許可
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NoAuthPrintOn() As String
            Get
                Return myNoAuthPrintOn
            End Get
            Set(ByVal value As String)
                myNoAuthPrintOn = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報にないユーザーによる認証済みプリントスキャン機能を許可
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NoAuthPullScanOn() As String
            Get
                Return myNoAuthPullScanOn
            End Get
            Set(ByVal value As String)
                myNoAuthPullScanOn = value
            End Set
        End Property

        ''' <summary>
        ''' 自動ログアウト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LogOutSetting() As String
            Get
                Return myLogOutSetting
            End Get
            Set(ByVal value As String)
                myLogOutSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 「Logoutキー」表示(2017.08.25add)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LogoutDisplaySetting() As String
            Get
                Return myLogoutDisplaySetting
            End Get
            Set(ByVal value As String)
                myLogoutDisplaySetting = value
            End Set
        End Property


        ''' <summary>
        ''' ログイン時の機能制限を選択可能(2017.08.25add)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SelectLimitFunctionLogin() As String
            Get
                Return mySelectLimitFunctionLogin
            End Get
            Set(ByVal value As String)
                mySelectLimitFunctionLogin = value
            End Set
        End Property

        ''' <summary>
        ''' 例外IP Address設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IPAddressRangeSettings() As CIPAddressRangeSettings
            Get
                Return myIPAddressRangeSettings
            End Get
            Set(ByVal value As CIPAddressRangeSettings)
                myIPAddressRangeSettings = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Defaults are a passing limit action, no unauthenticated print or pull scan, an empty
            ' auto logout, a hidden logout key and login function selection off. The two NoAuth
            ' fields take the text "False", which is what their Boolean setters write, rather than
            ' COMMON_OFF.
            myLimitAction = LimitAction_Passing
            myNoAuthPrintOn = "False"
            myNoAuthPullScanOn = "False"
            myLogOutSetting = ""
            myLogoutDisplaySetting = LogoutDisplaySetting_Off
            mySelectLimitFunctionLogin = COMMON_OFF
            myIPAddressRangeSettings = New CIPAddressRangeSettings

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonMode
            Dim objNew As CCommonMode

            '新しいオブジェクトの生成
            objNew = New CCommonMode()

            With objNew
                '内容のコピー
                .LimitAction = LimitAction
                .NoAuthPrintOn = NoAuthPrintOn
                .NoAuthPullScanOn = NoAuthPullScanOn
                .LogOutSetting = LogOutSetting
                .LogoutDisplaySetting = LogoutDisplaySetting
                .SelectLimitFunctionLogin = SelectLimitFunctionLogin
                ' Strings are assigned directly because they cannot be changed in place. The
                ' nested settings are copied through their own Copy, so the two instances do not
                ' share that object.
                .IPAddressRangeSettings = IPAddressRangeSettings.Copy()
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
        Public Function Equals(ByVal objInfo As CCommonMode) As Boolean

            ' objInfo must not be Nothing, and neither may this instance's compared fields,
            ' because each comparison calls a method on them.
            With objInfo
                '内容の比較
                If LimitAction.Equals(.LimitAction) = False Then
                    Return False
                End If
                ' Compared as text ignoring case, so "true" and "True" match. "BlackOnly" and
                ' "True" differ here even though IsNoAuthPrintOn reads True for both.
                If NoAuthPrintOn.ToUpper.Equals(.NoAuthPrintOn.ToUpper) = False Then
                    Return False
                End If
                ' Compared through the Boolean view, so "true" and "True" match and empty reads as
                ' False. Other text that is not Boolean throws InvalidCastException.
                If IsNoAuthPullScanOn.Equals(.IsNoAuthPullScanOn) = False Then
                    Return False
                End If
                If LogOutSetting.Equals(.LogOutSetting) = False Then
                    Return False
                End If
                ' Compared through the Boolean view, where any text other than exactly "On" reads
                ' as off, so "Off", "off" and "" all compare equal.
                If IsLogoutDisplaySetting.Equals(.IsLogoutDisplaySetting) = False Then
                    Return False
                End If
                ' Compared as raw text, so an empty value and "Off" differ here even though
                ' IsSelectLimitFunctionLogin treats empty as off.
                If SelectLimitFunctionLogin.Equals(.SelectLimitFunctionLogin) = False Then
                    Return False
                End If
                ' Defers to CIPAddressRangeSettings.Equals for the nested settings.
                If IPAddressRangeSettings.Equals(.IPAddressRangeSettings) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' ユーザー情報を登録していないユーザーの持つカードが利用された場合の印刷を許可
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsNoAuthPrintOn() As Boolean
            Get
                ' Empty or Nothing reads as False.
                If String.IsNullOrEmpty(myNoAuthPrintOn) Then
                    Return False
                End If

                ' BlackOnly counts as printing allowed in the Boolean view; the black-only
                ' restriction is kept only in the text itself.
                If myNoAuthPrintOn.Equals(COMMON_BLACKONLY) Then
                    Return True
                End If
                ' Other text goes through the VB Boolean conversion: "True" and "False" are
                ' accepted in any case, and numeric text counts as True when non-zero, so "1"
                ' gives True. Anything else raises InvalidCastException.
                Return CType(myNoAuthPrintOn, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", so setting this property replaces BlackOnly with plain
                ' permission text.
                myNoAuthPrintOn = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報にないユーザーによる認証済みプリントスキャン機能を許可
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsNoAuthPullScanOn() As Boolean
            Get
                ' Empty or Nothing reads as False, as in IsNoAuthPrintOn. Other text that is not
                ' Boolean or numeric throws InvalidCastException.
                If String.IsNullOrEmpty(myNoAuthPullScanOn) Then
                    Return False
                End If
                Return CType(myNoAuthPullScanOn, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", the same text the constructor uses.
                myNoAuthPullScanOn = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' 「Logoutキー」表示(2017.08.25add)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsLogoutDisplaySetting() As Boolean
            Get
                ' Only an exact, case-sensitive match on "On" is True. A Nothing field raises
                ' NullReferenceException because Equals is called on it.
                If myLogoutDisplaySetting.Equals(LogoutDisplaySetting_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myLogoutDisplaySetting = LogoutDisplaySetting_On
                Else
                    myLogoutDisplaySetting = LogoutDisplaySetting_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' ログイン時の機能制限を選択可能(2017.08.25add)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSelectLimitFunctionLogin() As Boolean
            Get
                ' Reading this property fills an empty field with COMMON_OFF. After one read, the
                ' serialized SelectLimitFunctionLogin is "Off", and the raw-text comparison in
                ' Equals then matches "Off".
                If String.IsNullOrEmpty(mySelectLimitFunctionLogin) Then
                    mySelectLimitFunctionLogin = COMMON_OFF
                End If
                ' Only the exact text "On" is True.
                If mySelectLimitFunctionLogin.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    mySelectLimitFunctionLogin = COMMON_ON
                Else
                    mySelectLimitFunctionLogin = COMMON_OFF
                End If
            End Set
        End Property


    End Class

End Namespace
