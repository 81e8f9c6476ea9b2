Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' CAuthDeviceSetting Class
    ''' This Class have following properties. 
    ''' DeviceAuthMeyhod            : mapped to auth/deviceAuthMethod(String)
    ''' CardAuthSettingnt           : mapped to auth/CardAuthSetting(CardAuthSetting)
    ''' BiometricAuthSettingnt      : mapped to auth/BiometricAuthSetting(BiometricAuthSetting)
    ''' PrinterJobStoreMode         : mapped to printerJobStoreMode(String)
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable(), XmlType("AuthDevice")> _
    Public Class CAuthDeviceSetting

#Region "Constant"
        ''' <summary>
        ''' Values held in DeviceAuthMethod. Every test compares with String.Equals, which is
        ''' ordinal and case-sensitive, so "cardauth" is not treated as card authentication.
        ''' </summary>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"               ' Enum: DeviceAuthMethod_CardAuth
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"     ' Enum: DeviceAuthMethod_BiometricAuth
        Public Const DeviceAuthMethod_None As String = "None"                       ' Enum: DeviceAuthMethod_None

        ''' <summary>
        ''' Values matched against CardAuthSetting.CardType by the Is... methods below, using the
        ''' same exact, case-sensitive match.
        ''' </summary>
        Public Const CardType_Felica As String = "Felica"                           ' Enum Felica.
        Public Const CardType_Mifare As String = "Mifare"                           ' Enum Mifare.
        Public Const CardType_Hid As String = "Hid"                                 ' Enum HID.
        Public Const CardType_MifarePid As String = "MifarePid"                     ' Enum MifarePid.
        Public Const CardType_LegicPid As String = "LegicPid"                       ' Enum LegicPid.
        Public Const CardType_Ssfc As String = "Ssfc"                               ' Enum Ssfc.
        Public Const CardType_FcfGeneral As String = "FcfGeneral"                   ' Enum FcfGeneral.
        Public Const CardType_FcfCampus As String = "FcfCampus"                     ' Enum FcfCampus.
        Public Const CardType_HidIClass As String = "HidIClass"                     ' Enum HidIClass.
        ''' <summary>
        ''' Element name for an extra card type id. String.Format with id 100 gives
        ''' "ExtraCardType_100". Ids run from 100 to 255 inclusive, which is 156 ids in all.
        ''' </summary>
        Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"   ' Format string of xml element of ExtraCardType.
        Public Const CardType_ExtraCardType_MIN As Integer = &H64                   ' Min value of extra card type element id (100).
        Public Const CardType_ExtraCardType_MAX As Integer = &HFF                   ' Max value of extra card type element id (255).
        Public Const CardType_TouchCardCac As String = "TouchCardCac"               ' Enum TouchCardCac.
        Public Const CardType_TouchCardPiv As String = "TouchCardPiv"               ' Enum TouchCardPiv.

#End Region
#Region " Devive auth method "

        ''' <summary>
        ''' Select Authentication Method.
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceAuthMethod As String                                            ' mapped to auth/deviceAuthMethod(String)

        ''' <summary>
        ''' Card Authentication Settings.
        ''' </summary>
        ''' <remarks></remarks>
        Private myCardAuthSetting As CCardAuthSetting                                   ' mapped to deviceAuthMethod --> card --> cardAuthSetting(CardAuthSetting)

        ''' <summary>
        ''' Biometric Settings.
        ''' </summary>
        ''' <remarks></remarks>
        Private myBiometricAuthSetting As CBiometricAuthSetting                         ' mapped to deviceAuthMethod --> biometric --> biometricAuthSetting(BiometricAuthSetting

        ''' <summary>
        ''' Confidential store during an authentication failure
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrinterJobStoreMode As String                                         ' mapped to printerJobStoreMode(String)

        ''' <summary>
        ''' External Authentication Device Setting.
        ''' </summary>
        ''' <remarks></remarks>
        Private myLoadAuthDeviceName As String
#End Region
#Region " AuthDataTypeEnum "
        ''' <summary>
        ''' The numbers are fixed per member and are not the test order used by AuthDataType.
        ''' Biometric is 0 and is tested first, while ExtraCardType is 14 and is tested last.
        ''' </summary>
        Public Enum AuthDataTypeEnum
            Biometric = 0
            Felica = 1
            Mifare = 2
            None = 3
            Hid = 4
            MifarePid = 5
            LegicPid = 6
            Ssfc = 7
            FcfGeneral = 8
            FcfCampus = 9
            HidIClass = 10
            FelicaPrivate = 11
            TouchCardCac = 12
            TouchCardPiv = 13
            ExtraCardType = 14
            ' Card types CUserInfo's data-size check names (CCardAuthSetting.IsMultiple, IsAndroid).
            Multiple = 15
            Android = 16
        End Enum
#End Region

#Region " Device Auth Method "
        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal Value As String)
                myDeviceAuthMethod = Value
            End Set
        End Property
        Public Property CardAuthSetting() As CCardAuthSetting
            Get
                Return myCardAuthSetting
            End Get
            Set(ByVal Value As CCardAuthSetting)
                myCardAuthSetting = Value
            End Set
        End Property
        Public Property BiometricAuthSetting() As CBiometricAuthSetting
            Get
                Return myBiometricAuthSetting
            End Get
            Set(ByVal Value As CBiometricAuthSetting)
                myBiometricAuthSetting = Value
            End Set
        End Property
        Public Property PrinterJobStoreMode() As String
            Get
                Return myPrinterJobStoreMode
            End Get
            Set(ByVal Value As String)
                myPrinterJobStoreMode = Value
            End Set
        End Property
#End Region

#Region " External Authentication Device Set "

        ''' <summary>
        ''' Getter / Setter for External Authentication Device Select.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LoadAuthDeviceName() As String
            Get
                Return Me.myLoadAuthDeviceName
            End Get
            Set(ByVal Value As String)
                Me.myLoadAuthDeviceName = Value
            End Set
        End Property
#End Region
#Region " Constructor "
        ''' <summary>
        ''' Class Constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' An empty DeviceAuthMethod means no method, so IsCard, IsBiometric and IsCardAuth all
            ' return False for it. PrinterJobStoreMode starts as "On", so IsPrinterJobStoreMode is
            ' True for a new object.
            myDeviceAuthMethod = ""
            myCardAuthSetting = New CCardAuthSetting
            myBiometricAuthSetting = New CBiometricAuthSetting
            myPrinterJobStoreMode = "On"
            myLoadAuthDeviceName = ""
        End Sub
#End Region

#Region " Copy Method "

        ''' <summary>
        ''' Copy Method.
        ''' </summary>
        ''' <returns>Return CAuthDeviceSetting object. </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthDeviceSetting
            ' String fields are assigned directly, which is enough since strings are immutable.
            ' The card and biometric parts go through their own Copy.
            Dim myObj As New CAuthDeviceSetting

            With myObj
                .DeviceAuthMethod = Me.DeviceAuthMethod
                .CardAuthSetting = Me.CardAuthSetting.Copy()
                .BiometricAuthSetting = Me.BiometricAuthSetting.Copy()
                .PrinterJobStoreMode = Me.PrinterJobStoreMode
                .LoadAuthDeviceName = Me.LoadAuthDeviceName
            End With
            Return myObj
        End Function
#End Region

#Region " Equals Method "

        ''' <summary>
        ''' Use to compare this object with object from parameter.
        ''' </summary>
        ''' <param name="objInfo">Check object</param>
        ''' <returns>Return True if equal, and return False if not equal</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
            Dim myObj As CAuthDeviceSetting

            ' initialize value.
            myObj = objInfo

            ' compare all property from parameter object with current object.
            With myObj
                ' objInfo must not be Nothing. A Nothing string on this object throws, while a
                ' Nothing string only on objInfo gives False (LoadAuthDeviceName aside).
                If Not Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) Then Return False
                If Not Me.CardAuthSetting.Equals(.CardAuthSetting) Then Return False
                If Not Me.BiometricAuthSetting.Equals(.BiometricAuthSetting) Then Return False
                If Not Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) Then Return False
                If Not String.Equals(Me.LoadAuthDeviceName, .LoadAuthDeviceName) Then Return False
            End With

            myObj = Nothing
            Return True
        End Function
#End Region
#Region "Servicemode (Job Stored)"
        ''' <summary>
        ''' Boolean view of PrinterJobStoreMode, left out of XML so only the string is written. Only
        ''' the exact text "On" reads True; "Off", "", Nothing and "on" all read False. Setting it
        ''' writes only "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get
                If myPrinterJobStoreMode = "On" Then Return True
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = False Then
                    myPrinterJobStoreMode = "Off"
                Else
                    myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property
#End Region
#Region "Check Services"
        ''' <summary>
        ''' The first match wins, so the order matters. Biometric is tested before any card type.
        ''' IsFelica, IsMifare and IsHidIClass also require DeviceAuthMethod "CardAuth", while the
        ''' other types are asked of CardAuthSetting directly, which must then not be Nothing. For
        ''' example, "CardAuth" with CardType "Mifare" gives Mifare, and no match gives None.
        ''' </summary>
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                If Me.IsBiometric Then Return AuthDataTypeEnum.Biometric
                If Me.IsFelica Then Return AuthDataTypeEnum.Felica
                If Me.IsMifare Then Return AuthDataTypeEnum.Mifare
                If Me.CardAuthSetting.IsHid Then Return AuthDataTypeEnum.Hid
                If Me.CardAuthSetting.IsMifarePid Then Return AuthDataTypeEnum.MifarePid
                If Me.CardAuthSetting.IsLegicPid Then Return AuthDataTypeEnum.LegicPid
                If Me.CardAuthSetting.IsSsfc Then Return AuthDataTypeEnum.Ssfc
                If Me.CardAuthSetting.IsFcfGeneral Then Return AuthDataTypeEnum.FcfGeneral
                If Me.CardAuthSetting.IsFcfCampus Then Return AuthDataTypeEnum.FcfCampus
                If Me.IsHidIClass Then Return AuthDataTypeEnum.HidIClass
                If Me.CardAuthSetting.IsFelicaPrivate Then Return AuthDataTypeEnum.FelicaPrivate
                If Me.CardAuthSetting.IsTouchCardCac Then Return AuthDataTypeEnum.TouchCardCac
                If Me.CardAuthSetting.IsTouchCardPiv Then Return AuthDataTypeEnum.TouchCardPiv
                If Me.CardAuthSetting.IsExtraCardType() Then Return AuthDataTypeEnum.ExtraCardType
                Return AuthDataTypeEnum.None
            End Get
        End Property
        ''' <summary>
        ''' In the card branch, the ...2 tests run in the order shown, and only when
        ''' CardAuthSetting.CanUseCardType2 is True. This branch never returns Biometric or
        ''' ExtraCardType. In the non-card branch, the result is Biometric or None.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
            Get

                If Me.IsCard Then
                    ' DeviceAuthMethod is card. Check card types.
                    If Me.CardAuthSetting.CanUseCardType2 Then
                        If Me.CardAuthSetting.IsFelica2 Then Return AuthDataTypeEnum.Felica
                        If Me.CardAuthSetting.IsMifare2 Then Return AuthDataTypeEnum.Mifare
                        If Me.CardAuthSetting.IsHid2 Then Return AuthDataTypeEnum.Hid
                        If Me.CardAuthSetting.IsMifarePid2 Then Return AuthDataTypeEnum.MifarePid
                        If Me.CardAuthSetting.IsLegicPid2 Then Return AuthDataTypeEnum.LegicPid
                        If Me.CardAuthSetting.IsSsfc2 Then Return AuthDataTypeEnum.Ssfc
                        If Me.CardAuthSetting.IsFcfGeneral2 Then Return AuthDataTypeEnum.FcfGeneral
                        If Me.CardAuthSetting.IsFcfCampus2 Then Return AuthDataTypeEnum.FcfCampus
                        If Me.CardAuthSetting.IsHidIClass2 Then Return AuthDataTypeEnum.HidIClass
                        If Me.CardAuthSetting.IsFelicaPrivate2 Then Return AuthDataTypeEnum.FelicaPrivate
                        If Me.CardAuthSetting.IsTouchCardCac2 Then Return AuthDataTypeEnum.TouchCardCac
                        If Me.CardAuthSetting.IsTouchCardPiv2 Then Return AuthDataTypeEnum.TouchCardPiv
                        Return AuthDataTypeEnum.None
                    End If
                Else
                    ' DeviceAuthMethod is not card. Check Biometric value.
                    If Me.IsBiometric Then Return AuthDataTypeEnum.Biometric
                End If

                ' Reached when the method is card but CanUseCardType2 is False, or when the method
                ' is neither card nor biometric.
                Return AuthDataTypeEnum.None
            End Get
        End Property
        ''' <summary>
        ''' Check whether this object use Biometric.
        ''' </summary>
        ''' <returns>True if this object uses biometric auth. False if not.</returns>
        ''' <remarks></remarks>
        Public Function IsBiometric() As Boolean
            ' Nothing and empty return False before the compare. Equals is called on the constant,
            ' so only the exact text "BiometricAuth" gives True.
            If Me.DeviceAuthMethod Is Nothing = True OrElse "".Equals(Me.DeviceAuthMethod) = True Then Return False
            If DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Check whether this object has Felica card as Device Authentication.
        ''' </summary>
        ''' <returns>True if this object has Felica card. False if not.</returns>
        ''' <remarks></remarks>
        Public Function IsFelica() As Boolean
            ' Each card test runs the same guards in order: the method must be card,
            ' CardAuthSetting must exist, and CardType must be non-empty. Only then is CardType
            ' matched exactly against one constant.
            If Me.IsCard() = False Then Return False
            If Me.CardAuthSetting Is Nothing = True Then Return False
            If Me.CardAuthSetting.CardType Is Nothing = True OrElse "".Equals(Me.CardAuthSetting.CardType) = True Then Return False
            If CardType_Felica.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Check whether this object uses Mifare cards as Device Authentication.
        ''' </summary>
        ''' <returns>True if this object uses Mifare card. False if not.</returns>
        ''' <remarks></remarks>
        Public Function IsMifare() As Boolean
            If Me.IsCard() = False Then Return False
            If Me.CardAuthSetting Is Nothing = True Then Return False
            If Me.CardAuthSetting.CardType Is Nothing = True OrElse "".Equals(Me.CardAuthSetting.CardType) = True Then Return False
            If CardType_Mifare.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Check whether this object uses HID card as Device Authentication.
        ''' </summary>
        ''' <returns>True if this object uses Hid card. False if not.</returns>
        ''' <remarks></remarks>
        Public Function IsHid() As Boolean
            If Me.IsCard() = False Then Return False
            If Me.CardAuthSetting Is Nothing = True Then Return False
            If Me.CardAuthSetting.CardType Is Nothing = True OrElse "".Equals(Me.CardAuthSetting.CardType) = True Then Return False
            If CardType_Hid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Check whether this object uses MifarePid cards as Device Authentication.
        ''' </summary>
        ''' <returns>True if this object uses MifarePid card. False if not.</returns>
        ''' <remarks></remarks>
        Public Function IsMifarePid() As Boolean
            If Me.IsCard() = False Then Return False
            If Me.CardAuthSetting Is Nothing = True Then Return False
            If Me.CardAuthSetting.CardType Is Nothing = True OrElse "".Equals(Me.CardAuthSetting.CardType) = True Then Return False
            If CardType_MifarePid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Check whether this object uses LegicPid cards as Device Authentication.
        ''' </summary>
        ''' <returns>True if this object uses LegicPid card. False if not.</returns>
        ''' <remarks></remarks>
        Public Function IsLegicPid() As Boolean
            If Me.IsCard() = False Then Return False
            If Me.CardAuthSetting Is Nothing = True Then Return False
            If Me.CardAuthSetting.CardType Is Nothing = True OrElse "".Equals(Me.CardAuthSetting.CardType) = True Then Return False
            If CardType_LegicPid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Check whether this object uses SSFC cards as Device Authentication.
        ''' </summary>
        ''' <returns>True if this object uses SSFC card. False if not.</returns>
        ''' <remarks></remarks>
        Public Function IsSsfc() As Boolean
            If Me.IsCard() = False Then Return False
            If Me.CardAuthSetting Is Nothing = True Then Return False
            If Me.CardAuthSetting.CardType Is Nothing = True OrElse "".Equals(Me.CardAuthSetting.CardType) = True Then Return False
            If CardType_Ssfc.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Check whether this object uses FcfGeneral card as Device Authentication.
        ''' </summary>
        ''' <returns>True if this object uses FcfGeneral card. False if not.</returns>
        ''' <remarks></remarks>
        Public Function IsFcfGeneral() As Boolean
            If Me.IsCard() = False Then Return False
            If Me.CardAuthSetting Is Nothing = True Then Return False
            If Me.CardAuthSetting.CardType Is Nothing = True OrElse "".Equals(Me.CardAuthSetting.CardType) = True Then Return False
            If CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Check whether this object uses FcfCampus card as Device Authentication.
        ''' </summary>
        ''' <returns>True if this object uses FcfCampus. False if not.</returns>
        ''' <remarks></remarks>
        Public Function IsFcfCampus() As Boolean
            If Me.IsCard() = False Then Return False
            If Me.CardAuthSetting Is Nothing = True Then Return False
            If Me.CardAuthSetting.CardType Is Nothing = True OrElse "".Equals(Me.CardAuthSetting.CardType) = True Then Return False
            If CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Check whether this object uses Hid iClass as Device Authentication.
        ''' </summary>
        ''' <returns>True if this object uses Hid iClass. False if not.</returns>
        ''' <remarks></remarks>
        Public Function IsHidIClass() As Boolean
            If Me.IsCard() = False Then Return False
            If Me.CardAuthSetting Is Nothing = True Then Return False
            If Me.CardAuthSetting.CardType Is Nothing = True OrElse "".Equals(Me.CardAuthSetting.CardType) = True Then Return False
            If CardType_HidIClass.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Check whether this object uses Card.
        ''' </summary>
        ''' <returns>True if this object uses Card. False if not</returns>
        ''' <remarks></remarks>
        Public Function IsCard() As Boolean
            ' Only the exact text "CardAuth" counts; Nothing and empty give False.
            If Me.DeviceAuthMethod Is Nothing = True OrElse "".Equals(Me.DeviceAuthMethod) = True Then Return False
            If DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Check Card Authentication.
        ''' </summary>
        ''' <returns>True if Card Authentication. False if other.</returns>
        ''' <remarks></remarks>
        Public Function IsCardAuth() As Boolean
            ' Select Case uses VB string comparison, which treats Nothing as an empty string, so a
            ' Nothing method returns False here instead of throwing.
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
