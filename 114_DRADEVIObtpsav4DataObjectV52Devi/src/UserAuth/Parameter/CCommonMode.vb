' Stores the common authentication-restriction settings for XML as type CommonMode. These are the
' limit action, whether print and pull-scan jobs run without authentication, the logout setting,
' the logout display flag and the select-limit-function login flag. Every flag has an XmlIgnore
' Boolean view with its own reading. The no-authentication flags take True/False text, with
' BlackOnly also meaning on for printing, while the logout display and login flags take On/Off.
' Because Equals compares some fields raw and others through their views, objects with different
' stored texts can still be equal.
Namespace UserAuth.Parameter

    ''' <summary> 
    '''認証制限[共通]
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="CommonMode")> _
    Public Class CCommonMode

#Region "Member"
        ''' <summary>
        ''' LimitAction texts; new objects start at Passing.
        ''' </summary>
        Public Const LimitAction_Passing As String = "Passing"
        Public Const LimitAction_NoPassing As String = "NoPassing"
        Public Const LogoutDisplaySetting_On As String = "On"
        Public Const LogoutDisplaySetting_Off As String = "Off"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' Extra stored value for NoAuthPrintOn that IsNoAuthPrintOn treats as True.
        ''' </summary>
        Public Const COMMON_BLACKONLY As String = "BlackOnly"

        Private myLimitAction As String = LimitAction_Passing
        ''' <summary>
        ''' Boolean text starting as 'False'; the Boolean setters store 'True' or 'False'.
        ''' </summary>
        Private myNoAuthPrintOn As String = "False"
        Private myNoAuthPullScanOn As String = "False"
        Private myLogOutSetting As String = ""
        ''' <summary>
        ''' Empty at first; IsLogoutDisplaySetting reads it as False and leaves it empty.
        ''' </summary>
        Private myLogoutDisplaySetting As String = "" 'BT-816
        ''' <summary>
        ''' Off at first. Reading IsSelectLimitFunctionLogin also writes Off over Nothing or empty.
        ''' </summary>
        Private mySelectLimitFunctionLogin As String = COMMON_OFF

#End Region


#Region "Property"

        ''' <summary>
        ''' 制限時動作
        ''' </summary>
        Public Property LimitAction() As String
            Get
                Return Me.myLimitAction
            End Get
            Set(ByVal Value As String)
                Me.myLimitAction = Value
            End Set
        End Property

        ''' <summary>
        ''' プリント認証なしジョブ実行
        ''' </summary>
        Public Property NoAuthPrintOn() As String
            Get
                Return Me.myNoAuthPrintOn
            End Get
            Set(ByVal Value As String)
                Me.myNoAuthPrintOn = Value
            End Set
        End Property

        ''' <summary>
        ''' PULL認証なしジョブ実行
        ''' </summary>
        Public Property NoAuthPullScanOn() As String
            Get
                Return Me.myNoAuthPullScanOn
            End Get
            Set(ByVal Value As String)
                Me.myNoAuthPullScanOn = Value
            End Set
        End Property
        ''' <summary>
        ''' ログアウト設定
        ''' </summary>
        Public Property LogOutSetting() As String
            Get
                Return Me.myLogOutSetting
            End Get
            Set(ByVal Value As String)
                Me.myLogOutSetting = Value
            End Set
        End Property
        'BT-816
        Public Property LogoutDisplaySetting() As String
            Get
                Return Me.myLogoutDisplaySetting
            End Get
            Set(ByVal Value As String)
                Me.myLogoutDisplaySetting = Value
            End Set
        End Property
        'BT-814(5.4OEM)
        Public Property SelectLimitFunctionLogin() As String
            Get
                Return Me.mySelectLimitFunctionLogin
            End Get
            Set(ByVal Value As String)
                Me.mySelectLimitFunctionLogin = Value
            End Set
        End Property
#End Region

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' 複製を作成する
        ''' </summary>
        ''' <returns>複製されたクラス</returns>
        Public Function Copy() As CCommonMode

            Dim NewInfo As CCommonMode = New CCommonMode

            With NewInfo
                .LimitAction = Me.LimitAction
                .NoAuthPrintOn = Me.NoAuthPrintOn
                .NoAuthPullScanOn = Me.NoAuthPullScanOn
                .LogOutSetting = Me.LogOutSetting
                .LogoutDisplaySetting = Me.LogoutDisplaySetting
                .SelectLimitFunctionLogin = Me.SelectLimitFunctionLogin
            End With

            Return NewInfo
        End Function

        ''' <summary>
        ''' 同一の情報かを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のデータ </param>
        ''' <returns>True:同一データ False:同一のデータではない</returns>
        Public Function Equals(ByVal objInfo As CCommonMode) As Boolean

            Dim Info As CCommonMode = objInfo

            ' Returns False at the first difference. Raw fields use ordinal, case-sensitive
            ' String.Equals, and a Nothing argument or a Nothing raw field throws
            ' NullReferenceException.
            If Not Me.LimitAction.Equals(Info.LimitAction) Then Return False
            ' Compared as raw text, so 'BlackOnly' and 'True' are unequal here though
            ' IsNoAuthPrintOn returns True for both.
            If Not Me.NoAuthPrintOn.Equals(Info.NoAuthPrintOn) Then Return False
            ' Goes through the Boolean view, so empty equals 'False' and 'TRUE' equals 'True'.
            ' Non-Boolean text throws InvalidCastException.
            If Not Me.IsNoAuthPullScanOn.Equals(Info.IsNoAuthPullScanOn) Then Return False
            If Not Me.LogOutSetting.Equals(Info.LogOutSetting) Then Return False
            ' Also through the Boolean view: empty equals 'Off', as does any text besides On. A
            ' Nothing field throws, since the view calls Equals on it.
            If Not Me.IsLogoutDisplaySetting.Equals(Info.IsLogoutDisplaySetting) Then Return False
            ' Raw text, so 'Off' and '' are unequal unless the empty side's
            ' IsSelectLimitFunctionLogin was read first and stored Off.
            If Not Me.SelectLimitFunctionLogin.Equals(Info.SelectLimitFunctionLogin) Then Return False
            Return True
        End Function

        ' BT-635
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNoAuthPrintOn() As Boolean
            Get
                ' The empty check must come before the conversion below, which cannot take empty
                ' text. BlackOnly is caught exactly before it could reach that conversion and
                ' throw.
                If String.IsNullOrEmpty(myNoAuthPrintOn) Then   ' if myNoAuthPrintOn does not exist in de response if must return false
                    Return False
                ElseIf myNoAuthPrintOn.Equals(COMMON_BLACKONLY) Then
                    Return True
                Else
                    ' Remaining text is converted by VB's String-to-Boolean rules: 'True', 'FALSE'
                    ' and numeric text work, while text such as 'On' throws InvalidCastException.
                    Return Me.myNoAuthPrintOn
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores 'True' or 'False', so a BlackOnly value is lost once this view is set.
                Me.myNoAuthPrintOn = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNoAuthPullScanOn() As Boolean
            Get
                ' Empty or Nothing reads as False, as in IsNoAuthPrintOn. Other text goes through
                ' VB String-to-Boolean conversion, so it must be Boolean text.
                If String.IsNullOrEmpty(myNoAuthPullScanOn) Then
                    Return False
                End If
                Return Me.myNoAuthPullScanOn
            End Get
            Set(ByVal Value As Boolean)
                Me.myNoAuthPullScanOn = Value
            End Set
        End Property
        'BT-816
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLogoutDisplaySetting() As Boolean
            Get
                ' Exact, case-sensitive test for On, so empty text or 'ON' reads False. A Nothing
                ' field throws NullReferenceException.
                If Me.myLogoutDisplaySetting.Equals(LogoutDisplaySetting_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only On or Off is ever written, never empty text.
                If (value = True) Then
                    Me.myLogoutDisplaySetting = LogoutDisplaySetting_On
                Else
                    Me.myLogoutDisplaySetting = LogoutDisplaySetting_Off
                End If
            End Set
        End Property

        'BT-814(5.4OEM)
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSelectLimitFunctionLogin() As Boolean
            Get
                ' Stores Off in place of Nothing or empty, which changes the raw value that Copy
                ' and Equals see from then on.
                If String.IsNullOrEmpty(Me.mySelectLimitFunctionLogin) Then
                    Me.mySelectLimitFunctionLogin = CCommonMode.COMMON_OFF
                End If
                ' Ordinal, case-sensitive: 'ON' reads as False.
                If Me.mySelectLimitFunctionLogin.Equals(CCommonMode.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.mySelectLimitFunctionLogin = CCommonMode.COMMON_ON
                Else
                    Me.mySelectLimitFunctionLogin = CCommonMode.COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
