' Holds the common-mode settings as six serialized texts, four of which also have an XmlIgnore
' Boolean wrapper. The flag texts come in two styles. NoAuthPrintOn and NoAuthPullScanOn hold
' Boolean text ("True"/"False"), and printing also allows "BlackOnly". LogoutDisplaySetting and
' SelectLimitFunctionLogin hold "On"/"Off". Copy duplicates the texts, while Equals mixes
' raw-text, case-insensitive and wrapper-based comparisons, so two objects can be equal even when
' their stored texts differ.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' CommonMode用のクラスです
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="CommonMode")> Public Class CCommonMode

        ''' <summary>制限の種別(LimitAction)を表す定数Passing</summary>
        ''' <remarks></remarks>
        Public Const LimitAction_Passing As String = "Passing"
        ''' <summary>制限の種別(LimitAction)を表す定数NoPassing</summary>
        ''' <remarks></remarks>
        Public Const LimitAction_NoPassing As String = "NoPassing"

        ''' <summary>
        ''' The only texts IsLogoutDisplaySetting writes; its getter reads True only for exactly
        ''' "On".
        ''' </summary>
        Public Const LogoutDisplaySetting_On As String = "On"
        Public Const LogoutDisplaySetting_Off As String = "Off"

        ''' <summary>
        ''' COMMON_ON and COMMON_OFF drive SelectLimitFunctionLogin. COMMON_BLACKONLY is the one
        ''' non-Boolean text that IsNoAuthPrintOn reads as on.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const COMMON_BLACKONLY As String = "BlackOnly"

        ''' <summary>
        ''' LimitAction starts as "Passing", both no-auth flags as "False", the display and login
        ''' flags as "Off", and LogOutSetting as empty. Every field is non-Nothing, which the Equals
        ''' calls on this object's texts need.
        ''' </summary>
        Public Sub New()
            myLimitAction = CCommonMode.LimitAction_Passing
            myNoAuthPrintOn = Boolean.FalseString
            myNoAuthPullScanOn = Boolean.FalseString
            myLogOutSetting = ""
            myLogoutDisplaySetting = CCommonMode.LogoutDisplaySetting_Off
            mySelectLimitFunctionLogin = CCommonMode.COMMON_OFF
        End Sub

        ''' <summary>
        ''' コピーします.
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonMode
            ' All six fields are strings, so assigning them gives a complete, independent copy.
            Dim objInfo As New CCommonMode
            With objInfo
                .LimitAction = Me.LimitAction
                .NoAuthPrintOn = Me.NoAuthPrintOn
                .NoAuthPullScanOn = Me.NoAuthPullScanOn
                .LogOutSetting = Me.LogOutSetting
                .LogoutDisplaySetting = Me.LogoutDisplaySetting
                .SelectLimitFunctionLogin = Me.SelectLimitFunctionLogin
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' すべてのプロパティーについて情報が一致するか確認します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のコピー元オブジェクトを指定します.</param>
        ''' <returns>等しいとき True, 異なるとき False</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCommonMode) As Boolean
            With objInfo
                ' Exact ordinal comparison, so "Passing" and "passing" differ; LogOutSetting below
                ' is compared the same way.
                If Not Me.LimitAction.Equals(.LimitAction) Then
                    Return False
                End If
                ' The comparison ignores case, so "BlackOnly" equals "BLACKONLY" and "True" equals
                ' "true". A Nothing value on either side throws NullReferenceException.
                If Not Me.NoAuthPrintOn.ToUpper.Equals(.NoAuthPrintOn.ToUpper) Then
                    Return False
                End If
                ' This compares through the Boolean property, so each side's NoAuthPullScanOn must be
                ' empty or convert to Boolean, or InvalidCastException is thrown. "True" and "true" compare
                ' equal.
                If Not Me.IsNoAuthPullScanOn.Equals(.IsNoAuthPullScanOn) Then
                    Return False
                End If
                If Not Me.LogOutSetting.Equals(.LogOutSetting) Then
                    Return False
                End If
                ' Compared through the wrapper. Any text other than exactly "On" reads False, so
                ' "Off", "off" and "" count as equal. A Nothing value throws
                ' NullReferenceException inside the getter.
                If Not Me.IsLogoutDisplaySetting.Equals(.IsLogoutDisplaySetting) Then
                    Return False
                End If
                ' Compared as raw text, so "" and "Off" differ even though
                ' IsSelectLimitFunctionLogin reads both as False. Reading that property first
                ' turns "" into "Off" and can change this result.
                If Not Me.SelectLimitFunctionLogin.Equals(.SelectLimitFunctionLogin) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' CommonMode情報 - LimitAction
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LimitAction() As String
            Get
                Return Me.myLimitAction
            End Get
            Set(ByVal value As String)
                Me.myLimitAction = value
            End Set
        End Property
        Private myLimitAction As String

        ''' <summary>
        ''' コモンモード情報 - NoAuthPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NoAuthPrintOn() As String
            Get
                Return Me.myNoAuthPrintOn
            End Get
            Set(ByVal value As String)
                Me.myNoAuthPrintOn = value
            End Set
        End Property
        Private myNoAuthPrintOn As String

        ''' <summary>
        ''' コモンモード情報 - NoAuthPullScan
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NoAuthPullScanOn() As String
            Get
                Return Me.myNoAuthPullScanOn
            End Get
            Set(ByVal value As String)
                Me.myNoAuthPullScanOn = value
            End Set
        End Property
        Private myNoAuthPullScanOn As String

        ''' <summary>
        ''' コモンモード情報 - LogOutSetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LogOutSetting() As String
            Get
                Return Me.myLogOutSetting
            End Get
            Set(ByVal value As String)
                Me.myLogOutSetting = value
            End Set
        End Property
        Private myLogOutSetting As String

        ''' <summary>
        ''' コモンモード情報 - LogoutDisplaySetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LogoutDisplaySetting() As String
            Get
                Return Me.myLogoutDisplaySetting
            End Get
            Set(ByVal value As String)
                Me.myLogoutDisplaySetting = value
            End Set
        End Property
        Private myLogoutDisplaySetting As String

        ''' <summary>
        ''' コモンモード情報 - SelectLimitFunctionLogin
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>制限機能ログインをするかしないか。</remarks>
        Public Property SelectLimitFunctionLogin() As String
            Get
                Return Me.mySelectLimitFunctionLogin
            End Get
            Set(ByVal value As String)
                Me.mySelectLimitFunctionLogin = value
            End Set
        End Property
        Private mySelectLimitFunctionLogin As String

        ''' <summary>
        ''' コモンモード情報 - NoAuthPrint用プロパティです。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsNoAuthPrintOn() As Boolean
            Get
                ' A Nothing or empty value reads False without changing the field, unlike
                ' IsSelectLimitFunctionLogin.
                If String.IsNullOrEmpty(myNoAuthPrintOn) Then
                    Return False
                End If
                ' Exact match only: "BlackOnly" counts as on, but "blackonly" falls through to
                ' CType and throws InvalidCastException.
                If myNoAuthPrintOn.Equals(COMMON_BLACKONLY) Then
                    Return True
                End If

                ' "True" or "False" in any case, and numeric text, convert. Any other text throws
                ' InvalidCastException.
                Return CType(myNoAuthPrintOn, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", so setting True on a "BlackOnly" value replaces that
                ' text.
                Me.myNoAuthPrintOn = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' コモンモード情報 - NoAuthPullScan用プロパティです。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsNoAuthPullScanOn() As Boolean
            Get
                ' Empty or Nothing reads as False, as in IsNoAuthPrintOn. Other text must be Boolean
                ' or numeric, or InvalidCastException is thrown.
                If String.IsNullOrEmpty(myNoAuthPullScanOn) Then
                    Return False
                End If
                Return CType(myNoAuthPullScanOn, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes Boolean text, the form that the getter's CType reads back.
                Me.myNoAuthPullScanOn = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' コモンモード情報 - LogoutDisplaySetting用プロパティです。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsLogoutDisplaySetting() As Boolean
            Get
                ' There is no null check here, so a Nothing value throws. The match is
                ' case-sensitive, so "on" reads False.
                If myLogoutDisplaySetting.Equals(CCommonMode.LogoutDisplaySetting_On) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myLogoutDisplaySetting = CCommonMode.LogoutDisplaySetting_On
                Else
                    myLogoutDisplaySetting = CCommonMode.LogoutDisplaySetting_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' コモンモード情報 - SelectLimitFunctionLogin用プロパティです。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsSelectLimitFunctionLogin() As Boolean
            Get
                ' Reading normalises a Nothing or empty value to "Off" in the field, which then
                ' shows in SelectLimitFunctionLogin, Copy and Equals.
                If String.IsNullOrEmpty(mySelectLimitFunctionLogin) = True Then
                    mySelectLimitFunctionLogin = CCommonMode.COMMON_OFF
                End If
                ' Exact, case-sensitive match, so "on" reads False.
                If mySelectLimitFunctionLogin.Equals(CCommonMode.COMMON_ON) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySelectLimitFunctionLogin = CCommonMode.COMMON_ON
                Else
                    mySelectLimitFunctionLogin = CCommonMode.COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
