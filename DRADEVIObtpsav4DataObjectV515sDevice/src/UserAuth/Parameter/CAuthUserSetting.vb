' Holds one authenticated user's settings for XML serialization as AuthUserSetting. Defaults come
' from the field initializers and are restored by SetDefault. Copy builds an independent instance
' by calling Copy on each nested object, and Equals compares every field in turn, returning False
' at the first difference. On/Off flags such as AccountStop and SynchronizedTrack are stored as
' FUNC_ON or FUNC_OFF text and read through Boolean accessors that also repair empty values.
' GetFunctionLimitTriStatus reduces the nested function limits to one of three LimitTryStatus
' values.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' 認証ユーザー設定(1レコード)
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="AuthUserSetting")> _
    Public Class CAuthUserSetting

        '桁数
        Public Const LENGTH_NUMBER As Integer = 4
        'BT-816
        Public Const FUNC_ON As String = "On"
        ''' <summary>
        ''' Together with FUNC_ON, this is the text stored in the On/Off flag fields. The Is
        ''' accessors test for FUNC_ON ignoring case, so any other text reads as off.
        ''' </summary>
        Public Const FUNC_OFF As String = "Off"

        ''' <summary>
        ''' Result of GetFunctionLimitTriStatus: every listed function enabled, every one disabled,
        ''' or any mix in between.
        ''' </summary>
        Public Enum LimitTryStatus
            AllEnable = 0
            PartlyDisable = 1
            AllDisable = 2
        End Enum

#Region "Member"

        ''' <summary>
        ''' Fields are initialized at declaration, so each new instance has these values once the
        ''' constructor has run. SetDefault writes most of the same values again.
        ''' </summary>
        Private myAuthNo As String = ""
        Private myUserType As String = "User"
        Private myAddress As String = ""
        Private myUserName As String = ""
        ''' <summary>
        ''' Boolean text rather than a Boolean. Equals compares it case-sensitively, so "True" and
        ''' "true" differ.
        ''' </summary>
        Private myOverWritePassword As String = "True"
        Private myPassword As String = ""
        Private myTargetTrackType As String = "TrackName"
        Private myTrackID As String = ""
        Private myTrackName As String = ""
        Private myFunctionLimit As New CFunctionLimit
        Private myTotalPrint As New CTotalPrint
        Private myBwPrint As New CBwPrint
        Private myColorPrint As New CColorPrint
        Private myColorSend As New CUserColorSend
        ''' <summary>
        ''' The card and both biometric markers start as the text NoExist and return to it in
        ''' SetDefault.
        ''' </summary>
        Private myCardAuthData As String = "NoExist"
        Private myBiometricAuthData As String = "NoExist"
        ''' <summary>
        ''' A second biometric marker, handled like the first in Copy, Equals and SetDefault.
        ''' </summary>
        Private myBiometricAuthData2 As String = "NoExist"

        ''' <summary>
        ''' The box count is kept as text. It starts at "0", and SetDefault restores "0".
        ''' </summary>
        Private myNumberOfBox As String = "0"
        Private myBoxNumberLimit As New CUserBoxLimit
        Private myReferLicence As New CUserReferLicence
        Private myServerName As String = ""
        ''' <summary>
        ''' Read through IsSynchronizedTrack, which treats only FUNC_ON, in any case, as on.
        ''' </summary>
        Private mySynchronizedTrack As String = CAuthUserSetting.FUNC_OFF
        Private myIconID As String = "1"
        ''' <summary>
        ''' Read through IsAccountStop, with the same On/Off rules as SynchronizedTrack.
        ''' </summary>
        Private myAccountStop As String = CAuthUserSetting.FUNC_OFF
        Private myBoxOperation As String = "Public"
        ''' <summary>
        ''' Both custom patterns are created here and duplicated in Copy, but SetDefault leaves them
        ''' as they are.
        ''' </summary>
        Private myCopyCustomPattern As New CAuthCustomPattern  '5.5Release
        Private myScanCustomPattern As New CAuthCustomPattern  '5.5Release

#End Region

#Region "Property"

        Public Property AuthNo() As String
            Get
                Return Me.myAuthNo
            End Get
            Set(ByVal Value As String)
                Me.myAuthNo = Value
            End Set
        End Property

        Public Property UserType() As String
            Get
                Return Me.myUserType
            End Get
            Set(ByVal Value As String)
                Me.myUserType = Value
            End Set
        End Property

        Public Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal Value As String)
                Me.myAddress = Value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return Me.myUserName
            End Get
            Set(ByVal Value As String)
                Me.myUserName = Value
            End Set
        End Property

        Public Property OverWritePassword() As String
            Get
                Return Me.myOverWritePassword
            End Get
            Set(ByVal Value As String)
                Me.myOverWritePassword = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property

        Public Property TargetTrackType() As String
            Get
                Return myTargetTrackType
            End Get
            Set(ByVal Value As String)
                myTargetTrackType = Value
            End Set
        End Property

        Public Property TrackID() As String
            Get
                Return Me.myTrackID
            End Get
            Set(ByVal Value As String)
                Me.myTrackID = Value
            End Set
        End Property

        Public Property TrackName() As String
            Get
                Return Me.myTrackName
            End Get
            Set(ByVal Value As String)
                Me.myTrackName = Value
            End Set
        End Property

        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return Me.myFunctionLimit
            End Get
            Set(ByVal Value As CFunctionLimit)
                Me.myFunctionLimit = Value
            End Set
        End Property

        Public Property TotalPrint() As CTotalPrint
            Get
                Return myTotalPrint
            End Get
            Set(ByVal Value As CTotalPrint)
                myTotalPrint = Value
            End Set
        End Property

        Public Property BwPrint() As CBwPrint
            Get
                Return myBwPrint
            End Get
            Set(ByVal Value As CBwPrint)
                myBwPrint = Value
            End Set
        End Property

        Public Property ColorPrint() As CColorPrint
            Get
                Return myColorPrint
            End Get
            Set(ByVal Value As CColorPrint)
                myColorPrint = Value
            End Set
        End Property

        Public Property ColorSend() As CUserColorSend
            Get
                Return myColorSend
            End Get
            Set(ByVal Value As CUserColorSend)
                myColorSend = Value
            End Set
        End Property

        Public Property CardAuthData() As String
            Get
                Return Me.myCardAuthData
            End Get
            Set(ByVal Value As String)
                Me.myCardAuthData = Value
            End Set
        End Property

        Public Property BiometricAuthData() As String
            Get
                Return Me.myBiometricAuthData
            End Get
            Set(ByVal Value As String)
                Me.myBiometricAuthData = Value
            End Set
        End Property

        Public Property BiometricAuthData2() As String
            Get
                Return Me.myBiometricAuthData2
            End Get
            Set(ByVal Value As String)
                Me.myBiometricAuthData2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Copied and compared like the other strings; no numeric accessor reads it here.
        ''' </summary>
        Public Property NumberOfBox() As String
            Get
                Return Me.myNumberOfBox
            End Get
            Set(ByVal Value As String)
                Me.myNumberOfBox = Value
            End Set
        End Property

        Public Property BoxNumberLimit() As CUserBoxLimit
            Get
                Return Me.myBoxNumberLimit
            End Get
            Set(ByVal Value As CUserBoxLimit)
                Me.myBoxNumberLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' The element name is set explicitly so the serialized tag stays ReferLicence.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="ReferLicence")> _
        Public Property ReferLicence() As CUserReferLicence
            Get
                Return Me.myReferLicence
            End Get
            Set(ByVal Value As CUserReferLicence)
                Me.myReferLicence = Value
            End Set
        End Property

        Public Property ServerName() As String
            Get
                Return Me.myServerName
            End Get
            Set(ByVal Value As String)
                Me.myServerName = Value
            End Set
        End Property

        Public Property SynchronizedTrack() As String
            Get
                Return mySynchronizedTrack
            End Get
            Set(ByVal value As String)
                mySynchronizedTrack = value
            End Set
        End Property

        Public Property IconID() As String
            Get
                Return Me.myIconID
            End Get
            Set(ByVal Value As String)
                Me.myIconID = Value
            End Set
        End Property

        Public Property AccountStop() As String
            Get
                Return myAccountStop
            End Get
            Set(ByVal Value As String)
                myAccountStop = Value
            End Set
        End Property

        Public Property BoxOperation() As String
            Get
                Return Me.myBoxOperation
            End Get
            Set(ByVal Value As String)
                Me.myBoxOperation = Value
            End Set
        End Property
        ''' <summary>
        ''' The element names for both custom patterns are set explicitly in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern() As CAuthCustomPattern  '5.5Release
            Get
                Return Me.myCopyCustomPattern
            End Get
            Set(ByVal Value As CAuthCustomPattern)
                Me.myCopyCustomPattern = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(ElementName:="ScanCustomPattern")> _
        Public Property ScanCustomPattern() As CAuthCustomPattern  '5.5Release
            Get
                Return Me.myScanCustomPattern
            End Get
            Set(ByVal Value As CAuthCustomPattern)
                Me.myScanCustomPattern = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Field initializers run as part of construction after MyBase.New, so no assignments are
        ''' needed in the body.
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
        Public Function Copy() As CAuthUserSetting

            ' Strings are assigned directly because they are immutable. Every nested object is
            ' duplicated through its own Copy, so the result shares no mutable state with this
            ' instance.
            Dim NewInfo As CAuthUserSetting = New CAuthUserSetting

            With NewInfo
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .Address = Me.Address
                .UserName = Me.UserName
                .OverWritePassword = Me.OverWritePassword
                .Password = Me.Password
                .TargetTrackType = Me.TargetTrackType
                .TrackID = Me.TrackID
                .TrackName = Me.TrackName
                ' Each nested object, including both custom patterns, must be non-Nothing on this
                ' instance, or its Copy call raises a NullReferenceException.
                .FunctionLimit = Me.FunctionLimit.Copy()
                .TotalPrint = Me.TotalPrint.Copy
                .BwPrint = Me.BwPrint.Copy
                .ColorPrint = Me.ColorPrint.Copy
                .ColorSend = Me.ColorSend.Copy
                .CardAuthData = Me.CardAuthData
                .BiometricAuthData = Me.BiometricAuthData
                .BiometricAuthData2 = Me.BiometricAuthData2
                .NumberOfBox = Me.NumberOfBox
                .BoxNumberLimit = Me.BoxNumberLimit.Copy
                .ReferLicence = Me.ReferLicence.Copy
                .ServerName = Me.ServerName
                .SynchronizedTrack = Me.SynchronizedTrack
                .IconID = Me.IconID
                .AccountStop = Me.AccountStop
                .BoxOperation = Me.BoxOperation
                .CopyCustomPattern = Me.CopyCustomPattern.Copy
                .ScanCustomPattern = Me.ScanCustomPattern.Copy
            End With

            Return NewInfo
        End Function

        ''' <summary>
        ''' 同一の情報かを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のデータ </param>
        ''' <returns>True:同一データ False:同一のデータではない</returns>
        Public Function Equals(ByVal objInfo As CAuthUserSetting) As Boolean
            'オブジェクトのセット
            Dim Info As CAuthUserSetting = objInfo

            ' Every field is compared ordinally and case-sensitively, and the first mismatch
            ' returns False. A Nothing string on this instance raises a NullReferenceException,
            ' while a Nothing string on objInfo just compares unequal. objInfo itself must be
            ' non-Nothing.
            If Not AuthNo.Equals(Info.AuthNo) Then Return False
            If Not UserType.Equals(Info.UserType) Then Return False
            If Not Address.Equals(Info.Address) Then Return False
            If Not UserName.Equals(Info.UserName) Then Return False
            If Not OverWritePassword.Equals(Info.OverWritePassword) Then Return False
            ' Password is always compared, so a Nothing Password on objInfo yields False.
            If Not Password.Equals(Info.Password) Then Return False
            If Not TargetTrackType.Equals(Info.TargetTrackType) Then Return False
            If Not TrackID.Equals(Info.TrackID) Then Return False
            If Not TrackName.Equals(Info.TrackName) Then Return False
            ' Nested objects are compared through their own Equals, each with its own rules; for
            ' example, the print-limit flags compare ignoring case.
            If Not FunctionLimit.Equals(Info.FunctionLimit) Then Return False
            If Not TotalPrint.Equals(Info.TotalPrint) Then Return False
            If Not BwPrint.Equals(Info.BwPrint) Then Return False
            If Not ColorPrint.Equals(Info.ColorPrint) Then Return False
            If Not ColorSend.Equals(Info.ColorSend) Then Return False
            If Not CardAuthData.Equals(Info.CardAuthData) Then Return False
            If Not BiometricAuthData.Equals(Info.BiometricAuthData) Then Return False
            If Not BiometricAuthData2.Equals(Info.BiometricAuthData2) Then Return False
            ' NumberOfBox compares as text, so "0" and "00" differ.
            If Not NumberOfBox.Equals(Info.NumberOfBox) Then Return False
            If Not BoxNumberLimit.Equals(Info.BoxNumberLimit) Then Return False
            If Not ReferLicence.Equals(Info.ReferLicence) Then Return False
            If Not ServerName.Equals(Info.ServerName) Then Return False
            If Not SynchronizedTrack.Equals(Info.SynchronizedTrack) Then Return False
            If Not IconID.Equals(Info.IconID) Then Return False
            If Not AccountStop.Equals(Info.AccountStop) Then Return False
            If Not BoxOperation.Equals(Info.BoxOperation) Then Return False
            ' Both custom patterns take part in equality through CAuthCustomPattern.Equals.
            If Not CopyCustomPattern.Equals(Info.CopyCustomPattern) Then Return False
            If Not ScanCustomPattern.Equals(Info.ScanCustomPattern) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' アカウントストップをチェックする
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAccountStop() As Boolean
            Get
                ' A missing or empty value is rewritten as FUNC_OFF, so reading the property also
                ' repairs the field, and the ToUpper call below never sees Nothing.
                If (Me.myAccountStop Is Nothing) OrElse (Me.myAccountStop.Length = 0) Then
                    Me.myAccountStop = CAuthUserSetting.FUNC_OFF
                End If
                ' The comparison ignores case, so "ON", "on" and "On" all return True. Any other
                ' text returns False without raising an exception.
                If Me.myAccountStop.ToUpper.Equals(CAuthUserSetting.FUNC_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing always stores one of the two constants, so a value set through here is
                ' "On" or "Off".
                If Value Then
                    Me.myAccountStop = CAuthUserSetting.FUNC_ON
                Else
                    Me.myAccountStop = CAuthUserSetting.FUNC_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' 表示用認証番号の取得(4桁固定・0パディング)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAuthNo() As String
            Get
                ' 番号として正しければ返す
                If IsNumeric(Me.myAuthNo) Then
                    ' PadLeft only widens: "12" becomes "0012", and "12345" is returned unchanged.
                    ' Empty or non-numeric text such as "A1" gives "".
                    Return myAuthNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSynchronizedTrack() As Boolean
            Get
                ' A missing or empty value is rewritten as FUNC_OFF before the comparison, so
                ' reading the property also repairs the field.
                If (mySynchronizedTrack Is Nothing) OrElse (mySynchronizedTrack.Length = 0) Then
                    mySynchronizedTrack = CAuthUserSetting.FUNC_OFF
                End If
                ' The comparison ignores case, so "on" counts as synchronized; any other text,
                ' including "True", reads as off.
                If mySynchronizedTrack.ToUpper.Equals(CAuthUserSetting.FUNC_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writing stores FUNC_ON or FUNC_OFF, so the field stays in the form the getter
                ' recognizes.
                If value Then
                    mySynchronizedTrack = CAuthUserSetting.FUNC_ON
                Else
                    mySynchronizedTrack = CAuthUserSetting.FUNC_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' デフォルトにセット
        ''' </summary>
        Public Sub SetDefault()
            ' Resets the object in place. Unlike the nested objects, plain fields are overwritten,
            ' including OverWritePassword and TargetTrackType.
            myAuthNo = ""
            myUserType = "User"
            myAddress = ""
            myUserName = ""
            myOverWritePassword = "True"
            myPassword = ""
            myTargetTrackType = "TrackName"
            myTrackID = ""
            myTrackName = ""
            ' Nested objects keep their identity and are reset through their own SetDefault. Any
            ' other holder of the same reference sees the reset, and a Nothing nested object here
            ' raises an exception.
            myFunctionLimit.SetDefault()
            myTotalPrint.SetDefault()
            myBwPrint.SetDefault()
            myColorPrint.SetDefault()
            myColorSend.SetDefault()
            myCardAuthData = "NoExist"
            myBiometricAuthData = "NoExist"
            myBiometricAuthData2 = "NoExist"
            myBoxNumberLimit.SetDefault()
            myReferLicence.SetDefault()
            myServerName = ""      'BT-816
            mySynchronizedTrack = CAuthUserSetting.FUNC_OFF
            myIconID = "1"
            myAccountStop = CAuthUserSetting.FUNC_OFF
            myNumberOfBox = "0"
            ' CopyCustomPattern and ScanCustomPattern are not assigned here and keep their current
            ' contents.
            myBoxOperation = "Public"
        End Sub

        ''' <summary>
        ''' Returns AllEnable only when all five multi-valued fields are "All",
        ''' EnableAddressManualInput is "On" and every Boolean flag is True. It returns AllDisable
        ''' only when the five fields and address input are "Off" and every flag is False. Anything
        ''' else is PartlyDisable; for example, EnablePrint2 "All" with everything else off gives
        ''' PartlyDisable. A multi-valued field holding neither "All" nor "Off" always leads to
        ''' PartlyDisable.
        ''' </summary>
        Public Function GetFunctionLimitTriStatus() As LimitTryStatus
            With Me
                ' AndAlso stops at the first failing condition, so the remaining properties are
                ' not read once one differs.
                If .FunctionLimit.EnablePrint2 = "All" AndAlso _
                        .FunctionLimit.EnablePrintSend2 = "All" AndAlso _
                        .FunctionLimit.EnableScan2 = "All" AndAlso _
                        .FunctionLimit.EnableCopy2 = "All" AndAlso _
                        .FunctionLimit.EnableFaxSend2 = "All" AndAlso _
                        .FunctionLimit.IsEnableBox = True AndAlso _
                        .FunctionLimit.IsEnableScanToUsb = True AndAlso _
                        .FunctionLimit.EnableAddressManualInput = CAuthUserSetting.FUNC_ON AndAlso _
                        .FunctionLimit.IsEnableWebBrowser = True AndAlso _
                        .FunctionLimit.IsEnableAuthDevice = True AndAlso _
                        .FunctionLimit.IsEnableMobilePrint = True AndAlso _
                        .FunctionLimit.IsEnableUsbRead = True Then
                    Return CAuthUserSetting.LimitTryStatus.AllEnable
                ' Reached only when the all-enabled test failed. The same twelve settings are now
                ' tested for the fully disabled values.
                ElseIf .FunctionLimit.EnablePrint2 = CAuthUserSetting.FUNC_OFF AndAlso _
                    .FunctionLimit.EnablePrintSend2 = CAuthUserSetting.FUNC_OFF AndAlso _
                    .FunctionLimit.EnableScan2 = CAuthUserSetting.FUNC_OFF AndAlso _
                    .FunctionLimit.EnableCopy2 = CAuthUserSetting.FUNC_OFF AndAlso _
                    .FunctionLimit.EnableFaxSend2 = CAuthUserSetting.FUNC_OFF AndAlso _
                    .FunctionLimit.IsEnableBox = False AndAlso _
                    .FunctionLimit.IsEnableScanToUsb = False AndAlso _
                    .FunctionLimit.EnableAddressManualInput = CAuthUserSetting.FUNC_OFF AndAlso _
                    .FunctionLimit.IsEnableWebBrowser = False AndAlso _
                    .FunctionLimit.IsEnableAuthDevice = False AndAlso _
                    .FunctionLimit.IsEnableMobilePrint = False AndAlso _
                    .FunctionLimit.IsEnableUsbRead = False Then
                    Return CAuthUserSetting.LimitTryStatus.AllDisable
                Else
                    ' Any mixture of enabled and disabled settings falls through to here.
                    Return CAuthUserSetting.LimitTryStatus.PartlyDisable
                End If
            End With
        End Function
#End Region

    End Class
End Namespace
