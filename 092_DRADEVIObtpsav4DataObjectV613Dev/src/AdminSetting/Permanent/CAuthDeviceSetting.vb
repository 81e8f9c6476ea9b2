' Holds a device's authentication configuration, serialized to XML under the type name AuthDevice:
' the chosen method, nested card, biometric and ICC settings, a hold-job-on-logoff switch and an
' automatic-load device name. Copy and Equals cover all six fields, handing the nested objects to
' their own Copy and Equals. The remaining members classify the configuration: IsCard and
' IsBiometric read DeviceAuthMethod, the per-card checks require IsCard and then compare
' CardAuthSetting.CardType with one constant, and AuthDataType and AuthDataCardType2 run such
' checks in a fixed priority order to return one AuthDataTypeEnum value.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
<XmlType(TypeName:="AuthDevice")> _
Public Class CAuthDeviceSetting

#Region "const definition"
    ''' <summary>Device Authentication Method CardAuthentication</summary>
    Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
    ''' <summary>Device Authentication Method BiometricAuthentication</summary>
    Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
    ''' <summary>Device Authentication Method None</summary>
    Public Const DeviceAuthMethod_None As String = "None"

    ''' <summary>Card type(Felica)</summary>
    Public Const CardType_Felica As String = "Felica"
    ''' <summary>Card type(Mifare)</summary>
    Public Const CardType_Mifare As String = "Mifare"
    ''' <summary>Card type(Hid)</summary>
    Public Const CardType_Hid As String = "Hid"
    ''' <summary>Card type(Mifare PID)</summary>
    Public Const CardType_MifarePid As String = "MifarePid"
    ''' <summary>Card type(Legic PID)</summary>
    Public Const CardType_LegicPid As String = "LegicPid"
    ''' <summary>Card type(SSFC)</summary>
    Public Const CardType_Ssfc As String = "Ssfc"
    ''' <summary>Card type(FcfGeneral)</summary>
    Public Const CardType_FcfGeneral As String = "FcfGeneral"
    ''' <summary>Card type(FcfCampus)</summary>
    Public Const CardType_FcfCampus As String = "FcfCampus"
    ''' <summary>Card type(HID IClass)</summary>
    Public Const CardType_HidIClass As String = "HidIClass"
    ''' <summary>Card type(Multiple)</summary>
    Public Const CardType_Multiple As String = "Multiple"
    ''' <summary>Card type(Extra)</summary>
    Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"
    ''' <summary>Card type(Extra MIN)</summary>
    Public Const CardType_ExtraCardType_MIN As Integer = 100
    ''' <summary>Card type(Extra MAX)</summary>
    Public Const CardType_ExtraCardType_MAX As Integer = 255
    ''' <summary>Card type(TouchCard(CAC))</summary>
    Public Const CardType_TouchCardCac As String = "TouchCardCac"
    ''' <summary>Card type(TouchCard(PIV))</summary>
    Public Const CardType_TouchCardPiv As String = "TouchCardPiv"
    ''' <summary>Card type(Android)</summary>
    Public Const CardType_Android As String = "Android"

#End Region

#Region "Members"
    ''' <summary>
    ''' Expected to hold one of the DeviceAuthMethod_ constants; IsCard and IsBiometric match it
    ''' exactly and case-sensitively, so any other text, including "" and Nothing, makes the
    ''' instance neither card nor biometric.
    ''' </summary>
    Private myDeviceAuthMethod As String
    Private myCardAuthSetting As CCardAuthSetting
    Private myBiometricAuthSetting As CBiometricAuthSetting
    ''' <summary>
    ''' On/Off text that is also read and written as a Boolean through IsPrinterJobStoreMode.
    ''' </summary>
    Private myPrinterJobStoreMode As String
    ''' <summary>
    ''' Free text naming the device to load automatically; nothing in this class interprets it.
    ''' </summary>
    Private myLoadAuthDeviceName As String
    Private myIccAuthenticatonSetting As CIccAuthenticationSetting
#End Region

#Region "property"

    ''' <summary>
    ''' Device Authentication Method
    ''' </summary>
    ''' <value>DeviceAuthMethod_CardAuth / DeviceAuthMethod_BiometricAuth / DeviceAuthMethod_None</value>
    Public Property DeviceAuthMethod() As String
        Get
            Return myDeviceAuthMethod
        End Get
        Set(ByVal Value As String)
            myDeviceAuthMethod = Value
        End Set
    End Property


    ''' <summary>
    ''' Card Authentication Setting
    ''' </summary>
    ''' <value>CCardAuthSetting</value>
    Public Property CardAuthSetting() As CCardAuthSetting
        Get
            Return myCardAuthSetting
        End Get
        Set(ByVal Value As CCardAuthSetting)
            myCardAuthSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Biometric Authentication Setting
    ''' </summary>
    ''' <value>CBiometricAuthSetting</value>
    Public Property BiometricAuthSetting() As CBiometricAuthSetting
        Get
            Return myBiometricAuthSetting
        End Get
        Set(ByVal Value As CBiometricAuthSetting)
            myBiometricAuthSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Hold Job When Logoff
    ''' </summary>
    ''' <value>On / Off</value>
    Public Property PrinterJobStoreMode() As String
        Get
            Return myPrinterJobStoreMode
        End Get
        Set(ByVal Value As String)
            myPrinterJobStoreMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Automatic load Authentication Device
    ''' </summary>
    ''' <value>Kind String of Authentication Device</value>
    Public Property LoadAuthDeviceName() As String
        Get
            Return myLoadAuthDeviceName
        End Get
        Set(ByVal Value As String)
            myLoadAuthDeviceName = Value
        End Set
    End Property

    ''' <summary>
    ''' Icc Authentication Setting
    ''' </summary>
    ''' <value>CIccAuthenticationSetting</value>
    Public Property IccAuthenticatonSetting() As CIccAuthenticationSetting
        Get
            Return myIccAuthenticatonSetting
        End Get
        Set(ByVal Value As CIccAuthenticationSetting)
            myIccAuthenticatonSetting = Value
        End Set
    End Property

#End Region

#Region "Constractor"
    Public Sub New()
        ' DeviceAuthMethod starts empty, so IsCard, IsCardAuth and IsBiometric return False and
        ' AuthDataCardType2 returns None until a method is assigned.
        myDeviceAuthMethod = ""
        ' The nested settings are created here because Copy, Equals and the later branches of
        ' AuthDataType call into them directly; replacing one with Nothing through its setter
        ' makes those calls throw.
        myCardAuthSetting = New CCardAuthSetting()
        myBiometricAuthSetting = New CBiometricAuthSetting()
        ' Defaults to "On", the one value IsPrinterJobStoreMode reads as True.
        myPrinterJobStoreMode = "On"
        myLoadAuthDeviceName = ""
        myIccAuthenticatonSetting = New CIccAuthenticationSetting()
    End Sub
#End Region

#Region "methods"
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns>New Instance for CAuthDeviceSetting</returns>
    Public Function Copy() As CAuthDeviceSetting
        ' Starts from a defaulted instance and overwrites all six fields, so no constructor
        ' default survives in the copy; the three nested settings go through their own Copy rather
        ' than being assigned by reference.
        Dim objInfo As New CAuthDeviceSetting()
        objInfo.DeviceAuthMethod = DeviceAuthMethod
        objInfo.CardAuthSetting = CardAuthSetting.Copy()
        objInfo.BiometricAuthSetting = BiometricAuthSetting.Copy()
        objInfo.PrinterJobStoreMode = PrinterJobStoreMode
        objInfo.LoadAuthDeviceName = LoadAuthDeviceName
        objInfo.IccAuthenticatonSetting = IccAuthenticatonSetting.Copy()
        Return objInfo
    End Function

    ''' <summary>
    ''' Equals Method. Decide whether each parameter of specified object is same as itself,
    ''' @param objInfo specified object
    ''' </summary>
    Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean

        With objInfo
            ' Compares in the same order as Copy and returns False at the first difference.
            ' objInfo must not be Nothing, and neither may this instance's DeviceAuthMethod,
            ' PrinterJobStoreMode or nested settings, since instance Equals is called on them; a
            ' Nothing string on objInfo's side simply counts as a difference.
            If Not Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) Then
                Return False
            End If
            ' The nested comparisons use whatever Equals CCardAuthSetting, CBiometricAuthSetting
            ' and CIccAuthenticationSetting define for their own type.
            If Not Me.CardAuthSetting.Equals(.CardAuthSetting) Then
                Return False
            End If
            If Not Me.BiometricAuthSetting.Equals(.BiometricAuthSetting) Then
                Return False
            End If
            If Not Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) Then
                Return False
            End If
            ' The shared String.Equals allows Nothing on either side: Nothing matches Nothing,
            ' while Nothing against "" is a mismatch.
            If Not String.Equals(Me.LoadAuthDeviceName, .LoadAuthDeviceName) Then
                Return False
            End If
            If Not Me.IccAuthenticatonSetting.Equals(.IccAuthenticatonSetting) Then
                Return False
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Hold Job When Logoff(True / False)
    ''' </summary>
    ''' <value>On / Off</value>
    ''' <returns>True / False</returns>
    <XmlIgnore()> _
    Public Property IsPrinterJobStoreMode() As Boolean
        Get
            ' XmlIgnore keeps this Boolean view out of the XML, so only the On/Off text is
            ' serialized. Only text equal to "On" reads True; "Off", "" and Nothing read False,
            ' since VB's = treats Nothing as an empty string.
            If myPrinterJobStoreMode = "On" Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal blnOnOff As Boolean)
            ' Writes only "On" or "Off", so any other text held before is replaced by one of the
            ' two.
            If Not blnOnOff Then
                myPrinterJobStoreMode = "Off"
            Else
                myPrinterJobStoreMode = "On"
            End If
        End Set
    End Property
#End Region

#Region "add property for serch authentication device over device setting"
    ''' <summary>
    ''' AuthData type
    ''' </summary>
    ''' <value>AuthDataTypeEnum</value>
    Public Enum AuthDataTypeEnum
        ''' <summary>
        ''' Members are numbered from 0 in declaration order, so Biometric is 0, None is 3 and
        ''' ExtraCardType is 16; a default AuthDataTypeEnum variable is therefore Biometric, not
        ''' None, and inserting a member shifts the numbers of those after it.
        ''' </summary>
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
        ''' <summary>
        ''' There is no CardType_ constant for FelicaPrivate in this class; AuthDataType and
        ''' AuthDataCardType2 detect it only through CardAuthSetting.
        ''' </summary>
        FelicaPrivate
        TouchCardCac
        TouchCardPiv
        Android
        ''' <summary>
        ''' One value for every extra card type. Formatting CardType_ExtraCardTypeFormat with
        ''' CardType_ExtraCardType_MIN gives "ExtraCardType_100", and with the MAX constant
        ''' "ExtraCardType_255"; AuthDataType reports this value only when
        ''' CardAuthSetting.IsExtraCardType is True.
        ''' </summary>
        ExtraCardType
    End Enum

#End Region

#Region "Serch authentication device of the device setting"
    ''' <summary>
    ''' Kind of authentication device
    ''' </summary>
    ''' <value>AuthDataTypeEnum</value>
    ''' <returns>Kind of authentication device</returns>
    Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
        Get
            ' The first test that passes wins, so branch order is the priority. Biometric, Felica,
            ' Mifare, HidIClass, Multiple and Android use this class's checks, which need
            ' DeviceAuthMethod to be exactly "BiometricAuth" or "CardAuth"; the other card types
            ' are asked of CardAuthSetting, whose own rules apply. Example: "CardAuth" with
            ' CardType "Felica" fails IsBiometric and stops at IsFelica, returning Felica. Once
            ' the first three tests fail, CardAuthSetting must not be Nothing, as the Hid branch
            ' calls it without a guard.
            If IsBiometric() Then
                Return AuthDataTypeEnum.Biometric
            ElseIf IsFelica() Then
                Return AuthDataTypeEnum.Felica
            ElseIf IsMifare() Then
                Return AuthDataTypeEnum.Mifare
            ElseIf Me.CardAuthSetting.IsHid() Then
                Return AuthDataTypeEnum.Hid
            ElseIf Me.CardAuthSetting.IsMifarePid() Then
                Return AuthDataTypeEnum.MifarePid
            ElseIf Me.CardAuthSetting.IsLegicPid() Then
                Return AuthDataTypeEnum.LegicPid
            ElseIf Me.CardAuthSetting.IsSsfc() Then
                Return AuthDataTypeEnum.Ssfc
            ElseIf Me.CardAuthSetting.IsFcfGeneral() Then
                Return AuthDataTypeEnum.FcfGeneral
            ElseIf Me.CardAuthSetting.IsFcfCampus() Then
                Return AuthDataTypeEnum.FcfCampus
            ElseIf IsHidIClass() Then
                Return AuthDataTypeEnum.HidIClass
            ElseIf IsMultiple() Then
                Return AuthDataTypeEnum.Multiple
            ElseIf IsAndroid() Then
                Return AuthDataTypeEnum.Android
            ElseIf Me.CardAuthSetting.IsFelicaPrivate Then
                Return AuthDataTypeEnum.FelicaPrivate
            ElseIf Me.CardAuthSetting.IsTouchCardCac() Then
                Return AuthDataTypeEnum.TouchCardCac
            ElseIf Me.CardAuthSetting.IsTouchCardPiv Then
                Return AuthDataTypeEnum.TouchCardPiv
            ElseIf Me.CardAuthSetting.IsExtraCardType() Then
                ' Tested last, so any earlier match takes priority over an extra card type; None
                ' is returned only when no test passes.
                Return AuthDataTypeEnum.ExtraCardType
            Else
                Return AuthDataTypeEnum.None
            End If
        End Get
    End Property

    ''' <summary>
    ''' Kind of authentication device(CardAuthentication2)
    ''' </summary>
    ''' <value>AuthDataTypeEnum</value>
    ''' <returns>Kind of authentication device</returns>
    <XmlIgnore()> _
    Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
        Get
            ' Classifies the second card type. With a card method it returns the first
            ' CardAuthSetting second-type check that passes, in a fixed order; with a biometric
            ' method it returns Biometric; everything else is None.
            If Me.IsCard() Then
                ' When CanUseCardType2 is False the inner block is skipped and control reaches the
                ' final Return None; the biometric branch is not tried, because the outer If has
                ' already matched.
                If Me.CardAuthSetting.CanUseCardType2 Then
                    If Me.CardAuthSetting.IsFelica2() Then
                        Return AuthDataTypeEnum.Felica
                    ElseIf Me.CardAuthSetting.IsMifare2() Then
                        Return AuthDataTypeEnum.Mifare
                    ElseIf Me.CardAuthSetting.IsHid2() Then
                        Return AuthDataTypeEnum.Hid
                    ElseIf Me.CardAuthSetting.IsMifarePid2() Then
                        Return AuthDataTypeEnum.MifarePid
                    ElseIf Me.CardAuthSetting.IsLegicPid2() Then
                        Return AuthDataTypeEnum.LegicPid
                    ElseIf Me.CardAuthSetting.IsSsfc2() Then
                        Return AuthDataTypeEnum.Ssfc
                    ElseIf Me.CardAuthSetting.IsFcfGeneral2() Then
                        Return AuthDataTypeEnum.FcfGeneral
                    ElseIf Me.CardAuthSetting.IsFcfCampus2() Then
                        Return AuthDataTypeEnum.FcfCampus
                    ElseIf Me.CardAuthSetting.IsHidIClass2() Then
                        Return AuthDataTypeEnum.HidIClass
                    ElseIf Me.CardAuthSetting.IsMultiple2() Then
                        Return AuthDataTypeEnum.Multiple
                    ElseIf Me.CardAuthSetting.IsAndroid2() Then
                        Return AuthDataTypeEnum.Android
                    ElseIf Me.CardAuthSetting.IsFelicaPrivate2() Then
                        Return AuthDataTypeEnum.FelicaPrivate
                    ElseIf Me.CardAuthSetting.IsTouchCardCac2() Then
                        Return AuthDataTypeEnum.TouchCardCac
                    ElseIf Me.CardAuthSetting.IsTouchCardPiv2() Then
                        Return AuthDataTypeEnum.TouchCardPiv
                    Else
                        ' This chain has no ExtraCardType test, so a second type not matched above
                        ' returns None.
                        Return AuthDataTypeEnum.None
                    End If
                End If
            ElseIf Me.IsBiometric() Then
                Return AuthDataTypeEnum.Biometric
            End If
            Return AuthDataTypeEnum.None
        End Get
    End Property

    ''' <summary>
    ''' Check biometric authentication device
    ''' </summary>
    ''' <returns>True:biometric,False or null or empty: no biometric</returns>
    Public Function IsBiometric() As Boolean
        ' Nothing and "" are rejected first; the rest is an ordinal, case-sensitive match on the
        ' constant, so only "BiometricAuth" exactly returns True and "biometricauth" returns
        ' False.
        If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then
            Return False
        End If

        'Biometric authentication setting 
        If DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod) Then
            Return True
        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' Check Felica
    ''' </summary>
    ''' <returns>True:Felica,False or null or empty: no Felica</returns>
    Public Function IsFelica() As Boolean
        ' The card-method check comes first, so a Felica card type saved while DeviceAuthMethod is
        ' "None" or "BiometricAuth" still returns False. Then a missing CardAuthSetting and an
        ' empty or Nothing CardType are rejected before the exact match with "Felica".
        If Not Me.IsCard() Then
            Return False
        End If

        ' IsCard reads only DeviceAuthMethod, so placing this guard after it cannot throw and does
        ' not change the result.
        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If
        If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
            Return False
        End If

        'Card authentication is Felica
        If CardType_Felica.Equals(Me.CardAuthSetting.CardType) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Check Mifare
    ''' </summary>
    ''' <returns>True:Mifare,False or null or empty: no Mifare</returns>
    Public Function IsMifare() As Boolean
        ' Same sequence as IsFelica: card method, present CardAuthSetting, non-empty CardType,
        ' then an exact, case-sensitive match, here with "Mifare".
        If Not Me.IsCard() Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If
        If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
            Return False
        End If

        If CardType_Mifare.Equals(Me.CardAuthSetting.CardType) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Check Hid
    ''' </summary>
    ''' <returns>True:Hid,False or null or empty: no Hid</returns>
    Public Function IsHid() As Boolean
        ' Same guard sequence as IsFelica, matched exactly against "Hid", so a CardType of
        ' "HidIClass" is not a match here.
        If Not Me.IsCard() Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If
        If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
            Return False
        End If

        If CardType_Hid.Equals(Me.CardAuthSetting.CardType) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Check MifarePid
    ''' </summary>
    ''' <returns>True:MifarePid,False or null or empty: no MifarePid</returns>
    Public Function IsMifarePid() As Boolean
        ' The exact match means "MifarePid" is not caught by IsMifare, nor "Mifare" by this check;
        ' the guards are those of IsFelica.
        If Not Me.IsCard() Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If
        If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
            Return False
        End If

        If CardType_MifarePid.Equals(Me.CardAuthSetting.CardType) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Check LegicPid
    ''' </summary>
    ''' <returns>True:LegicPid,False or null or empty: no LegicPid</returns>
    Public Function IsLegicPid() As Boolean
        ' Guards as in IsFelica, then an exact match with "LegicPid".
        If Not Me.IsCard() Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If
        If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
            Return False
        End If

        If CardType_LegicPid.Equals(Me.CardAuthSetting.CardType) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Check Ssfc
    ''' </summary>
    ''' <returns>True:Ssfc,False or null or empty: no Ssfc</returns>
    Public Function IsSsfc() As Boolean
        ' Guards as in IsFelica, then an exact match with "Ssfc".
        If Not Me.IsCard() Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If
        If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
            Return False
        End If

        If CardType_Ssfc.Equals(Me.CardAuthSetting.CardType) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Check FcfGeneral
    ''' </summary>
    ''' <returns>True:FcfGeneral,False or null or empty: no FcfGeneral</returns>
    Public Function IsFcfGeneral() As Boolean
        ' Guards as in IsFelica; "FcfGeneral" and "FcfCampus" are told apart only by this exact
        ' match.
        If Not Me.IsCard() Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If
        If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
            Return False
        End If

        If CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Check FcfCampus
    ''' </summary>
    ''' <returns>True:FcfCampus,False or null or empty: no FcfCampus</returns>
    Public Function IsFcfCampus() As Boolean
        ' Guards as in IsFelica, then an exact match with "FcfCampus".
        If Not Me.IsCard() Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If
        If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
            Return False
        End If

        If CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Check HID IClass
    ''' </summary>
    ''' <returns>True:IClass,False or null or empty: no IClass</returns>
    Public Function IsHidIClass() As Boolean
        ' Checks CardAuthSetting for Nothing before IsCard, the reverse of the sibling checks;
        ' either failure returns False, so the order does not change the result.
        If Me.CardAuthSetting Is Nothing Then Return False
        If Not Me.IsCard() Then
            Return False
        End If

        If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
            Return False
        End If

        If CardType_HidIClass.Equals(Me.CardAuthSetting.CardType) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Check Multiple
    ''' </summary>
    ''' <returns>True:Multiple,False or null or empty: no Multiple</returns>
    Public Function IsMultiple() As Boolean
        ' Guards as in IsFelica, then an exact match with "Multiple".
        If Not Me.IsCard() Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If
        If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
            Return False
        End If

        If CardType_Multiple.Equals(Me.CardAuthSetting.CardType) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Check Android
    ''' </summary>
    ''' <returns>True:Android,False or null or empty: no Android</returns>
    Public Function IsAndroid() As Boolean
        ' Guards as in IsFelica, then an exact match with "Android".
        If Not Me.IsCard() Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If
        If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
            Return False
        End If

        If CardType_Android.Equals(Me.CardAuthSetting.CardType) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Check Card Authentication, or not.
    ''' </summary>
    ''' <returns>True:Card Authentication,False:no card Authentication</returns>
    Public Function IsCard() As Boolean
        ' Every card-type check in this class starts here. Nothing and "" return False, and only
        ' the exact text "CardAuth" returns True.
        If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then
            Return False
        End If

        If DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function IsCardAuth() As Boolean
        ' Select Case treats Nothing as an empty string, so Nothing and "" reach Case Else and
        ' return False as in IsCard; the match itself follows VB string comparison under Option
        ' Compare, whereas IsCard uses ordinal String.Equals.
        Select Case Me.DeviceAuthMethod
            Case DeviceAuthMethod_CardAuth
                Return True
            Case Else
                Return False
        End Select
    End Function

#End Region

End Class
End Namespace
