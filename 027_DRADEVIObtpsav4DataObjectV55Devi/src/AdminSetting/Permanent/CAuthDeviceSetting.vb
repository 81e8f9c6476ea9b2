' Holds the device authentication setup, serialized as AuthDevice: the method string, nested card
' and biometric settings, a printer job store mode kept as On or Off, and a load device name. The
' Is methods classify the setup by testing DeviceAuthMethod and then CardAuthSetting.CardType
' against the constants at the end of the class. The read-only AuthDataType and AuthDataCardType2
' properties combine those tests with flags read from CCardAuthSetting and return one
' AuthDataTypeEnum value by a fixed priority. Copy deep-copies both nested settings, and Equals
' compares all five stored members in order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
<XmlType("AuthDevice")> _
Public Class CAuthDeviceSetting

    ''' <summary>
    ''' コンストラクタ.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' コピーメソッド.
    ''' </summary>
    Public Function Copy() As CAuthDeviceSetting
        ' Card and biometric settings are copied through their own Copy.
        Dim _Obj As New CAuthDeviceSetting
        With _Obj
            .DeviceAuthMethod = Me.DeviceAuthMethod
            .CardAuthSetting = Me.CardAuthSetting.Copy
            .BiometricAuthSetting = Me.BiometricAuthSetting.Copy
            ' CardAuthSetting and BiometricAuthSetting must both be non-Nothing when Copy runs,
            ' since Copy is called on each of them.
            .PrinterJobStoreMode = Me.PrinterJobStoreMode
            .LoadAuthDeviceName = Me.LoadAuthDeviceName
        End With
        Return _Obj
    End Function

    ''' <summary>
    ''' 比較メソッド.
    ''' </summary>
    ''' <param name="objInfo">比較する対象</param>
    Public Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
        With objInfo
            ' objInfo, DeviceAuthMethod and PrinterJobStoreMode must not be Nothing, as their
            ' instance Equals is called. The card and biometric settings are compared through
            ' their own Equals.
            If Not (Me.DeviceAuthMethod.Equals(.DeviceAuthMethod)) Then Return False
            If Not (Me.CardAuthSetting.Equals(.CardAuthSetting)) Then Return False
            If Not (Me.BiometricAuthSetting.Equals(.BiometricAuthSetting)) Then Return False
            If Not (Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode)) Then Return False
            ' The shared String.Equals accepts Nothing on either side. Two Nothing names count as
            ' equal, while Nothing against "" counts as unequal.
            If Not (String.Equals(Me.LoadAuthDeviceName, .LoadAuthDeviceName)) Then Return False
        End With
        Return True
    End Function

#Region "Properties"
    ''' <summary>
    ''' デバイスで使用する認証方法
    ''' </summary>
    Private myDeviceAuthMethod As String = ""
    ''' <summary>
    ''' Meant to hold one of the DeviceAuthMethod_ constants. It is empty by default, so a new
    ''' object is neither card nor biometric, and AuthDataType falls through to CardAuthSetting's
    ''' own flags.
    ''' </summary>
    Public Property DeviceAuthMethod() As String
        Get
            Return myDeviceAuthMethod
        End Get
        Set(ByVal value As String)
            myDeviceAuthMethod = value
        End Set
    End Property

    ''' <summary>
    ''' カード認証方式
    ''' </summary>
    Private myCardAuthSetting As CCardAuthSetting = New CCardAuthSetting
    ''' <summary>
    ''' Created with the object. If it is set to Nothing, the card Is methods return False, but
    ''' Copy, Equals and the CardAuthSetting flag reads in AuthDataType throw
    ''' NullReferenceException.
    ''' </summary>
    Public Property CardAuthSetting() As CCardAuthSetting
        Get
            Return myCardAuthSetting
        End Get
        Set(ByVal value As CCardAuthSetting)
            myCardAuthSetting = value
        End Set
    End Property

    ''' <summary>
    ''' バイオメトゥリック認証方式
    ''' </summary>
    Private myBiometricAuthSetting As CBiometricAuthSetting = New CBiometricAuthSetting
    Public Property BiometricAuthSetting() As CBiometricAuthSetting
        Get
            Return myBiometricAuthSetting
        End Get
        Set(ByVal value As CBiometricAuthSetting)
            myBiometricAuthSetting = value
        End Set
    End Property

    ''' <summary>
    ''' プリンタージョブ保存モード
    ''' </summary>
    Private myPrinterJobStoreMode As String = "On"
    Public Property PrinterJobStoreMode() As String
        Get
            Return myPrinterJobStoreMode
        End Get
        Set(ByVal value As String)
            myPrinterJobStoreMode = value
        End Set
    End Property
    <XmlIgnoreAttribute()> _
    Public Property IsPrinterJobStoreMode() As Boolean
        Get
            ' Only "On" gives True, so "Off", an empty string or Nothing all read as False. The
            ' setter writes back only "On" or "Off".
            If myPrinterJobStoreMode = "On" Then
                Return (True)
            Else
                Return (False)
            End If
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                myPrinterJobStoreMode = "Off"
            Else
                myPrinterJobStoreMode = "On"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Members take the values 0 to 16 in declaration order, from Biometric 0 to Android 16. This
    ''' order is not the order in which AuthDataType tests them, and inserting a member renumbers
    ''' every member after it.
    ''' </summary>
    Public Enum AuthDataTypeEnum
        Biometric
        Felica
        Mifare
        None
        Hid
        MifarePid
        LegicPid
        Ssfc
        FcfGeneral
        FcfCampus
        HidIClass
        Multiple
        FelicaPrivate
        TouchCardCac
        TouchCardPiv
        ExtraCardType
        Android
    End Enum

    ''' <summary>
    ''' 認証カード種類
    ''' </summary>
    Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
        Get
            ' The tests run in a fixed priority and the first True wins. A BiometricAuth method
            ' returns Biometric whatever CardType holds. CardAuth with CardType "Felica" returns
            ' Felica at the second test.
            If IsBiometric() Then
                Return AuthDataTypeEnum.Biometric
            End If

            If IsFelica() Then
                Return AuthDataTypeEnum.Felica
            End If

            If IsMifare() Then
                Return AuthDataTypeEnum.Mifare
            End If

            ' From here on, except for HidIClass, Multiple and Android, the answer comes from
            ' CardAuthSetting's own properties rather than this class's Is methods.
            ' CardAuthSetting must therefore not be Nothing once these lines are reached.
            If CardAuthSetting.IsHid Then
                Return AuthDataTypeEnum.Hid
            End If

            If CardAuthSetting.IsMifarePid Then
                Return AuthDataTypeEnum.MifarePid
            End If

            If CardAuthSetting.IsLegicPid Then
                Return AuthDataTypeEnum.LegicPid
            End If

            If CardAuthSetting.IsSsfc Then
                Return AuthDataTypeEnum.Ssfc
            End If

            If CardAuthSetting.IsFcfGeneral Then
                Return AuthDataTypeEnum.FcfGeneral
            End If

            If CardAuthSetting.IsFcfCampus Then
                Return AuthDataTypeEnum.FcfCampus
            End If

            ' HidIClass, Multiple and Android go through this class's methods, which first require
            ' DeviceAuthMethod to be CardAuth.
            If IsHidIClass() Then
                Return AuthDataTypeEnum.HidIClass
            End If

            If IsMultiple() Then
                Return AuthDataTypeEnum.Multiple
            End If

            If IsAndroid() Then
                Return AuthDataTypeEnum.Android
            End If

            If CardAuthSetting.IsFelicaPrivate Then
                Return AuthDataTypeEnum.FelicaPrivate
            End If

            If CardAuthSetting.IsTouchCardCac Then
                Return AuthDataTypeEnum.TouchCardCac
            End If

            If CardAuthSetting.IsTouchCardPiv Then
                Return AuthDataTypeEnum.TouchCardPiv
            End If

            ' Tested last among the card types, after TouchCardPiv. Its matching rule lives in
            ' CCardAuthSetting.
            If CardAuthSetting.IsExtraCardType() Then
                Return AuthDataTypeEnum.ExtraCardType
            End If

            ' Reached when every test fails, for example with DeviceAuthMethod "None" and no card
            ' flag set in CardAuthSetting.
            Return AuthDataTypeEnum.None
        End Get
    End Property

    ''' <summary>
    ''' デフォルトの認証データタイプ<br/>
    ''' 2つ目のカードタイプを優先する<br/>
    ''' 単一カード 1つめのタイプを使用<br/>
    ''' </summary>
    <XmlIgnore()> _
    Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
        Get
            ' For card setups, this reads the second card type flags. When CanUseCardType2 is
            ' False, the card branch falls through and the property returns None, not the first
            ' card type.
            If IsCard() Then
                If CardAuthSetting.CanUseCardType2 Then
                    ' Second-type flags are tested in a fixed order and the first True wins. This
                    ' list has no ExtraCardType entry, and None is returned when no flag is set.
                    If CardAuthSetting.IsFelica2 Then
                        Return AuthDataTypeEnum.Felica
                    End If

                    If CardAuthSetting.IsMifare2 Then
                        Return AuthDataTypeEnum.Mifare
                    End If

                    If CardAuthSetting.IsHid2 Then
                        Return AuthDataTypeEnum.Hid
                    End If

                    If CardAuthSetting.IsMifarePid2 Then
                        Return AuthDataTypeEnum.MifarePid
                    End If

                    If CardAuthSetting.IsLegicPid2 Then
                        Return AuthDataTypeEnum.LegicPid
                    End If

                    If CardAuthSetting.IsSsfc2 Then
                        Return AuthDataTypeEnum.Ssfc
                    End If

                    If CardAuthSetting.IsFcfGeneral2 Then
                        Return AuthDataTypeEnum.FcfGeneral
                    End If

                    If CardAuthSetting.IsFcfCampus2 Then
                        Return AuthDataTypeEnum.FcfCampus
                    End If

                    If CardAuthSetting.IsHidIClass2 Then
                        Return AuthDataTypeEnum.HidIClass
                    End If

                    If CardAuthSetting.IsMultiple2 Then
                        Return AuthDataTypeEnum.Multiple
                    End If

                    If CardAuthSetting.IsAndroid2 Then
                        Return AuthDataTypeEnum.Android
                    End If

                    If CardAuthSetting.IsFelicaPrivate2 Then
                        Return AuthDataTypeEnum.FelicaPrivate
                    End If

                    If CardAuthSetting.IsTouchCardCac2 Then
                        Return AuthDataTypeEnum.TouchCardCac
                    End If

                    If CardAuthSetting.IsTouchCardPiv2 Then
                        Return AuthDataTypeEnum.TouchCardPiv
                    End If

                    Return AuthDataTypeEnum.None
                End If
            Else
                ' Outside card setups, only BiometricAuth maps to a type. Any other method gives
                ' None.
                If IsBiometric() Then
                    Return AuthDataTypeEnum.Biometric
                End If
            End If

            Return AuthDataTypeEnum.None
        End Get
    End Property

    ''' <summary>
    ''' Load Auth Device Name
    ''' </summary>
    Private myLoadAuthDeviceName As String = ""
    ''' <summary>
    ''' The only member that Equals compares with the shared String.Equals, so it may be Nothing
    ''' without Equals throwing.
    ''' </summary>
    Public Property LoadAuthDeviceName() As String
        Get
            Return myLoadAuthDeviceName
        End Get
        Set(ByVal value As String)
            myLoadAuthDeviceName = value
        End Set
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' AuthDeviceのタイプがバイオメトゥリックであるか
    ''' </summary>
    ''' <returns>Trueの場合バイオメトゥリックである</returns>
    Public Function IsBiometric() As Boolean
        ' Nothing or empty gives False. Otherwise only the exact ordinal string BiometricAuth
        ' gives True.
        If DeviceAuthMethod Is Nothing OrElse "".Equals(DeviceAuthMethod) Then
            Return (False)
        End If
        If DeviceAuthMethod_BiometricAuth.Equals(DeviceAuthMethod) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' AuthDeviceのタイプがフェリカであるか
    ''' </summary>
    ''' <returns>Trueの場合フェリカである</returns>
    Public Function IsFelica() As Boolean
        ' Each card-type test follows the same four steps. DeviceAuthMethod must be CardAuth,
        ' CardAuthSetting must exist, CardType must be non-empty, and CardType must equal the
        ' constant ordinally, so "felica" does not match Felica.
        If Not IsCard() Then
            Return (False)
        End If
        If CardAuthSetting Is Nothing Then
            Return (False)
        End If
        If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then
            Return (False)
        End If
        If CardType_Felica.Equals(CardAuthSetting.CardType) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' AuthDeviceのタイプがMIFAREであるか
    ''' </summary>
    ''' <returns>Trueの場合MIFAREである</returns>
    Public Function IsMifare() As Boolean
        ' The match is on the whole string, so a CardType of "MifarePid" gives False here and is
        ' recognised only by IsMifarePid.
        If Not IsCard() Then
            Return (False)
        End If
        If CardAuthSetting Is Nothing Then
            Return (False)
        End If
        If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then
            Return (False)
        End If
        If CardType_Mifare.Equals(CardAuthSetting.CardType) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' AuthDeviceのタイプがHIDであるか
    ''' </summary>
    ''' <returns>TrueはHIDである</returns>
    Public Function IsHid() As Boolean
        ' The whole-string match means "HidIClass" gives False here. AuthDataType does not call
        ' this method; it reads CardAuthSetting.IsHid instead.
        If Not IsCard() Then
            Return (False)
        End If
        If CardAuthSetting Is Nothing Then
            Return (False)
        End If
        If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then
            Return (False)
        End If
        If CardType_Hid.Equals(CardAuthSetting.CardType) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' AuthDeviceのタイプがMIFARE PIDであるか
    ''' </summary>
    ''' <returns>Trueの場合MIFARE　PIDである</returns>
    Public Function IsMifarePid() As Boolean
        ' A CardType of plain "Mifare" gives False here; only "MifarePid" matches.
        If Not IsCard() Then
            Return (False)
        End If
        If CardAuthSetting Is Nothing Then
            Return (False)
        End If
        If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then
            Return (False)
        End If
        If CardType_MifarePid.Equals(CardAuthSetting.CardType) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' AuthDeviceのタイプがLEGIC　PIDであるか
    ''' </summary>
    ''' <returns>Trueの場合Legic  PIDである</returns>
    Public Function IsLegicPid() As Boolean
        If Not IsCard() Then
            Return (False)
        End If
        If CardAuthSetting Is Nothing Then
            Return (False)
        End If
        If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then
            Return (False)
        End If
        If CardType_LegicPid.Equals(CardAuthSetting.CardType) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' AuthDeviceのタイプがSSFCであるか
    ''' </summary>
    ''' <returns>Trueの場合SSFCである</returns>
    Public Function IsSsfc() As Boolean
        If Not IsCard() Then
            Return (False)
        End If
        If CardAuthSetting Is Nothing Then
            Return (False)
        End If
        If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then
            Return (False)
        End If
        If CardType_Ssfc.Equals(CardAuthSetting.CardType) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' AuthDeviceのタイプがFCFGeneralであるか
    ''' </summary>
    ''' <returns>Trueの場合FCFGeneralである</returns>
    Public Function IsFcfGeneral() As Boolean
        If Not IsCard() Then
            Return (False)
        End If
        If CardAuthSetting Is Nothing Then
            Return (False)
        End If
        If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then
            Return (False)
        End If
        If CardType_FcfGeneral.Equals(CardAuthSetting.CardType) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' AuthDeviceのタイプがFCFCampusであるか
    ''' </summary>
    ''' <returns>Trueの場合FCFCampusである</returns>
    Public Function IsFcfCampus() As Boolean
        If Not IsCard() Then
            Return (False)
        End If
        If CardAuthSetting Is Nothing Then
            Return (False)
        End If
        If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then
            Return (False)
        End If
        If CardType_FcfCampus.Equals(CardAuthSetting.CardType) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' AuthDeviceのタイプがHID ICLASSであるか
    ''' </summary>
    ''' <returns>TrueはHID ICLASSである</returns>
    Public Function IsHidIClass() As Boolean
        If Not IsCard() Then
            Return (False)
        End If
        If CardAuthSetting Is Nothing Then
            Return (False)
        End If
        If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then
            Return (False)
        End If
        ' AuthDataType calls this method directly, so a HidIClass setup maps to HidIClass there
        ' only when DeviceAuthMethod is CardAuth.
        If CardType_HidIClass.Equals(CardAuthSetting.CardType) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' AuthDeviceのタイプが複数であるかの判定
    ''' </summary>
    Public Function IsMultiple() As Boolean
        ' AuthDataType tests this after HidIClass and before Android, so a CardType of "Multiple"
        ' returns Multiple there.
        If Not IsCard() Then
            Return (False)
        End If
        If CardAuthSetting Is Nothing Then
            Return (False)
        End If
        If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then
            Return (False)
        End If
        If CardType_Multiple.Equals(CardAuthSetting.CardType) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' Android判定
    ''' </summary>
    Public Function IsAndroid() As Boolean
        If Not IsCard() Then
            Return (False)
        End If
        If CardAuthSetting Is Nothing Then
            Return (False)
        End If
        If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then
            Return (False)
        End If
        If CardType_Android.Equals(CardAuthSetting.CardType) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' AuthDeviceのタイプがカードであるか
    ''' </summary>
    ''' <returns>Trueの場合カードである</returns>
    Public Function IsCard() As Boolean
        ' Gate for every card-type method above. Only the exact string CardAuth counts, so "None",
        ' "BiometricAuth", empty or Nothing all give False.
        If DeviceAuthMethod Is Nothing OrElse "".Equals(DeviceAuthMethod) Then
            Return (False)
        End If
        If DeviceAuthMethod_CardAuth.Equals(DeviceAuthMethod) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    Public Function IsCardAuth() As Boolean
        Dim _AuthDeviceMethod As String = Me.DeviceAuthMethod
        ' Gives the same answer as IsCard for Nothing and empty, which is False. Select Case
        ' compares strings under the project's Option Compare setting, whereas IsCard uses ordinal
        ' String.Equals.
        Select Case _AuthDeviceMethod
            Case DeviceAuthMethod_CardAuth
                Return True
            Case Else
                Return False
        End Select
    End Function

#End Region

#Region "Constants"
    Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
    Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
    ''' <summary>
    ''' No method here tests for None. Any method other than CardAuth or BiometricAuth makes IsCard
    ''' and IsBiometric both False.
    ''' </summary>
    Public Const DeviceAuthMethod_None As String = "None"

    ''' <summary>
    ''' Values of CardAuthSetting.CardType that the Is methods above match. Each match is on the
    ''' whole string.
    ''' </summary>
    Public Const CardType_Felica As String = "Felica"
    Public Const CardType_Mifare As String = "Mifare"
    Public Const CardType_Hid As String = "Hid"
    Public Const CardType_MifarePid As String = "MifarePid"
    Public Const CardType_LegicPid As String = "LegicPid"
    Public Const CardType_Ssfc As String = "Ssfc"
    Public Const CardType_FcfGeneral As String = "FcfGeneral"
    Public Const CardType_FcfCampus As String = "FcfCampus"
    Public Const CardType_HidIClass As String = "HidIClass"

    Public Const CardType_Multiple As String = "Multiple"
    ''' <summary>
    ''' Filled with String.Format. For example, 100, the MIN value, gives "ExtraCardType_100", and
    ''' 255, the MAX value, gives "ExtraCardType_255".
    ''' </summary>
    Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"
    Public Const CardType_ExtraCardType_MIN As Integer = 100
    Public Const CardType_ExtraCardType_MAX As Integer = 255

    Public Const CardType_TouchCardCac As String = "TouchCardCac"
    Public Const CardType_TouchCardPiv As String = "TouchCardPiv"

    Public Const CardType_Android As String = "Android"

#End Region
End Class
End Namespace
