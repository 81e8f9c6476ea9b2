' Holds the shared authentication mode settings as XML-serializable text plus a nested IP address
' range object. Copy duplicates the strings and takes IPAddressRangeSettings through its own Copy.
' Equals compares member by member, some as raw text and some through their Boolean wrappers. The
' XmlIgnore Boolean properties translate between the stored text and True/False; their setters
' write canonical text, and IsSelectLimitFunctionLogin also rewrites an empty value in place when
' read.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

#Region "Common Mode"
    ''' <summary>
    ''' Common Mode
    ''' </summary>
    <XmlType("CommonMode")> _
    Public Class CCommonMode
        ''' <summary>
        ''' LimitAction texts; the field starts at Passing, and nothing in this class interprets
        ''' them beyond an exact comparison in Equals.
        ''' </summary>
        Public Const LimitAction_Passing As String = "Passing"
        Public Const LimitAction_NoPassing As String = "NoPassing"

        ''' <summary>LimitAction</summary>
        Private myLimitAction As String = LimitAction_Passing

        ''' <summary>NoAuthPrintOn</summary>
        Private myNoAuthPrintOn As String = "False"

        ''' <summary>NoAuthPullScanOn</summary>
        Private myNoAuthPullScanOn As String = "False"

        ''' <summary>LogOutSetting</summary>
        Private myLogOutSetting As String = ""

        ''' <summary>LogoutDisplaySetting</summary>
        Private myLogoutDisplaySetting As String = "Off"

        ''' <summary>
        ''' Texts used by IsLogoutDisplaySetting, whose getter matches "On" case-sensitively.
        ''' </summary>
        Public Const LogoutDisplaySetting_On As String = "On"
        Public Const LogoutDisplaySetting_Off As String = "Off"

        ''' <summary>SelectLimitFunctionLogin</summary>
        Private mySelectLimitFunctionLogin As String = "Off"

        ''' <summary>IPAddressRange</summary>
        Private myIPAddressRangeSettings As New CIPAddressRangeSettings()

        ''' <summary>
        ''' Texts IsSelectLimitFunctionLogin writes and tests.
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' A third NoAuthPrintOn value that IsNoAuthPrintOn reads as True, although its setter can
        ''' only write "True" or "False".
        ''' </summary>
        Public Const COMMON_BLACKONLY As String = "BlackOnly"

        ''' <summary>LimitAction</summary>
        Public Property LimitAction() As String
            Get
                Return Me.myLimitAction
            End Get
            Set(ByVal value As String)
                Me.myLimitAction = value
            End Set
        End Property

        ''' <summary>NoAuthPrintOn</summary>
        Public Property NoAuthPrintOn() As String
            Get
                Return Me.myNoAuthPrintOn
            End Get
            Set(ByVal value As String)
                Me.myNoAuthPrintOn = value
            End Set
        End Property

        ''' <summary>NoAuthPullScanOn</summary>
        Public Property NoAuthPullScanOn() As String
            Get
                Return Me.myNoAuthPullScanOn
            End Get
            Set(ByVal value As String)
                Me.myNoAuthPullScanOn = value
            End Set
        End Property

        ''' <summary>LogOutSetting</summary>
        Public Property LogOutSetting() As String
            Get
                Return Me.myLogOutSetting
            End Get
            Set(ByVal value As String)
                Me.myLogOutSetting = value
            End Set
        End Property

        ''' <summary>LogoutDisplaySetting</summary>
        Public Property LogoutDisplaySetting() As String
            Get
                Return Me.myLogoutDisplaySetting
            End Get
            Set(ByVal value As String)
                Me.myLogoutDisplaySetting = value
            End Set
        End Property

        ''' <summary>SelectLimitFunctionLogin</summary>
        Public Property SelectLimitFunctionLogin() As String
            Get
                Return Me.mySelectLimitFunctionLogin
            End Get
            Set(ByVal value As String)
                Me.mySelectLimitFunctionLogin = value
            End Set
        End Property

        ''' <summary>IPAddressRangeSettings</summary>
        Public Property IPAddressRangeSettings() As CIPAddressRangeSettings
            Get
                Return Me.myIPAddressRangeSettings
            End Get
            Set(ByVal value As CIPAddressRangeSettings)
                Me.myIPAddressRangeSettings = value
            End Set
        End Property

        ''' <summary>
        ''' Make a copy
        ''' </summary>
        ''' <returns>Copied Object</returns>
        Public Function Copy() As CCommonMode
            ' Strings are shared as is; IPAddressRangeSettings goes through its own Copy, and a
            ' Nothing value there throws NullReferenceException.
            Dim dst As New CCommonMode
            With dst
                .LimitAction = Me.LimitAction
                .NoAuthPrintOn = Me.NoAuthPrintOn
                .NoAuthPullScanOn = Me.NoAuthPullScanOn
                .LogOutSetting = Me.LogOutSetting

                .LogoutDisplaySetting = Me.LogoutDisplaySetting
                .SelectLimitFunctionLogin = Me.SelectLimitFunctionLogin
                .IPAddressRangeSettings = Me.IPAddressRangeSettings.Copy
            End With
            Return dst
        End Function

        ''' <summary>
        ''' Compare Objects
        ''' </summary>
        ''' <param name="objInfo">Object for compare</param>
        ''' <returns>True:Consistency False:Inconsistency.</returns>
        Public Function Equals(ByVal objInfo As CCommonMode) As Boolean
            ' Members are checked in order and the first mismatch returns False; Nothing as
            ' objInfo throws at the first access.
            With objInfo
                If Me.LimitAction.Equals(.LimitAction) = False Then
                    Return False
                End If
                ' NoAuthPrintOn is compared ignoring case, so "true" matches "True", but
                ' "BlackOnly" and "True" differ although IsNoAuthPrintOn reads both as True.
                If Me.NoAuthPrintOn.ToUpper.Equals(.NoAuthPrintOn.ToUpper) = False Then
                    Return False
                End If
                ' Compared through the Boolean getter, so "TRUE" equals "True", and empty text
                ' equals "False" because both read False.
                If Me.IsNoAuthPullScanOn.Equals(.IsNoAuthPullScanOn) = False Then
                    Return False
                End If
                If Me.LogOutSetting.Equals(.LogOutSetting) = False Then
                    Return False
                End If
                ' Compared through IsLogoutDisplaySetting, so "Off", "off" and any text other than
                ' "On" count as the same value.
                If Me.IsLogoutDisplaySetting.Equals(.IsLogoutDisplaySetting) = False Then
                    Return False
                End If
                ' Compared as raw, case-sensitive text, unlike the two wrapped members above; an
                ' empty value and "Off" differ unless IsSelectLimitFunctionLogin was read first.
                If Me.SelectLimitFunctionLogin.Equals(.SelectLimitFunctionLogin) = False Then
                    Return False
                End If

                If Me.IPAddressRangeSettings.Equals(.IPAddressRangeSettings) = False Then
                    Return False
                End If
            End With
            Return True

        End Function

        <XmlIgnore()> _
        Public Property IsNoAuthPrintOn() As Boolean
            Get
                ' Nothing or empty reads False without touching the field.
                If String.IsNullOrEmpty(myNoAuthPrintOn) = True Then
                    Return False
                End If
                ' The "BlackOnly" match is case-sensitive, so "blackonly" falls through to CBool
                ' and throws InvalidCastException.
                If myNoAuthPrintOn.Equals(CCommonMode.COMMON_BLACKONLY) Then
                    Return True
                End If
                ' CBool accepts "True" or "False" in any casing and numeric text, so "1" reads
                ' True and "0" False; other text throws InvalidCastException.
                Return CBool(myNoAuthPrintOn)
            End Get
            Set(ByVal value As Boolean)
                ' CStr on a Boolean writes "True" or "False", so setting through here replaces
                ' "BlackOnly".
                myNoAuthPrintOn = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsNoAuthPullScanOn() As Boolean
            Get
                ' Empty or Nothing reads as False, as in IsNoAuthPrintOn. Other text that CBool
                ' cannot convert throws InvalidCastException, and Equals reaches this getter on
                ' both objects.
                If String.IsNullOrEmpty(myNoAuthPullScanOn) = True Then
                    Return False
                End If
                Return CBool(myNoAuthPullScanOn)
            End Get
            Set(ByVal value As Boolean)
                myNoAuthPullScanOn = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' LogoutDisplaySetting setting use
        ''' </summary>
        ''' <value>True:ON False:OFF</value>
        ''' <returns>True:ON False:OFF</returns>
        <XmlIgnore()> _
        Public Property IsLogoutDisplaySetting() As Boolean
            Get

                ' Only exactly "On" reads True; "on" reads False. The field is not normalized
                ' here, and a Nothing value throws NullReferenceException, which Equals would pass
                ' on.
                If myLogoutDisplaySetting.Equals(CCommonMode.LogoutDisplaySetting_On) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myLogoutDisplaySetting = CCommonMode.LogoutDisplaySetting_On
                Else
                    myLogoutDisplaySetting = CCommonMode.LogoutDisplaySetting_Off
                End If

            End Set
        End Property

        ''' <summary>
        ''' SelectLimitFunctionLogin setting use
        ''' </summary>
        ''' <value>True:ON False:OFF</value>
        ''' <returns>True:ON False:OFF</returns>
        <XmlIgnore()> _
        Public Property IsSelectLimitFunctionLogin() As Boolean
            Get

                ' Nothing or empty is replaced by "Off" in the field before the test, so reading
                ' changes what SelectLimitFunctionLogin returns and what Equals compares.
                If String.IsNullOrEmpty(mySelectLimitFunctionLogin) Then
                    mySelectLimitFunctionLogin = CCommonMode.COMMON_OFF
                End If

                ' Case-sensitive: only "On" gives True.
                If mySelectLimitFunctionLogin.Equals(CCommonMode.COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySelectLimitFunctionLogin = CCommonMode.COMMON_ON
                Else
                    mySelectLimitFunctionLogin = CCommonMode.COMMON_OFF
                End If
            End Set
        End Property

    End Class
#End Region
End Namespace
