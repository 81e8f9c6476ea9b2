' Stores how an authentication device identifies users, either by card or by biometrics, together
' with nested card and biometric settings, a job-store mode and a device name to load, all shaped
' for XML serialization. The DeviceAuthMethod string selects the branch: IsCard and IsBiometric
' compare it with the DeviceAuthMethod constants, and each local card test first requires IsCard
' and then matches CardAuthSetting.CardType against one CardType constant. AuthDataType and
' AuthDataCardType2 turn these tests, plus flags read from CardAuthSetting, into one
' AuthDataTypeEnum value by checking in a fixed order and returning the first hit. Copy and Equals
' walk the same five settings.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' XmlSerializer uses AuthDevice as the XML type name for this class instead of the class name.
    ''' </summary>
    <XmlType(TypeName:="AuthDevice")> _
    Public Class CAuthDeviceSetting

#Region "Field"

        ''' <summary>Device Authentication Method</summary>
        Private myDeviceAuthMethod As String = ""

        ''' <summary>Card Authentication Setting</summary>
        Private myCardAuthSetting As New Parameter.CCardAuthSetting

        ''' <summary>Biometric Authentication Setting</summary>
        Private myBiometricAuthSetting As New Parameter.CBiometricAuthSetting

        ''' <summary>When Auth Device is offline, print data is stored the device local storage as Personal printjob (that is encrypted by USER private-key), and sent to Server when online</summary>
        Private myPrinterJobStoreMode As String = "On"

        ''' <summary>Auth Device Name for load target</summary>
        Private myLoadAuthDeviceName As String = ""

#End Region

#Region "Property"

        ''' <summary>Device Authentication Method</summary>
        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal value As String)
                myDeviceAuthMethod = value
            End Set
        End Property

        ''' <summary>Card Authentication Setting</summary>
        Public Property CardAuthSetting() As Parameter.CCardAuthSetting
            Get
                Return myCardAuthSetting
            End Get
            Set(ByVal value As Parameter.CCardAuthSetting)
                myCardAuthSetting = value
            End Set
        End Property

        ''' <summary>Biometric Authentication Setting</summary>
        Public Property BiometricAuthSetting() As Parameter.CBiometricAuthSetting
            Get
                Return myBiometricAuthSetting
            End Get
            Set(ByVal value As Parameter.CBiometricAuthSetting)
                myBiometricAuthSetting = value
            End Set
        End Property

        ''' <summary>When Auth Device is offline, print data is stored the device local storage as Personal printjob (that is encrypted by USER private-key), and sent to Server when online</summary>
        Public Property PrinterJobStoreMode() As String
            Get
                Return myPrinterJobStoreMode
            End Get
            Set(ByVal value As String)
                myPrinterJobStoreMode = value
            End Set
        End Property
        ''' <summary>
        ''' Boolean view over PrinterJobStoreMode that XmlSerializer skips, so only the string form
        ''' is stored; reading and writing both go through the same field.
        ''' </summary>
        <XmlIgnore()> Public Property IsPrinterJobStoreMode() As Boolean
            Get
                ' Only the exact text On reads as True; Off, an empty string or any other value
                ' reads as False, even though the field starts out as On.
                If (Me.myPrinterJobStoreMode = "On") Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writing normalises the field to On or Off, so setting True on a field that held
                ' something else, for example an empty string, makes it On.
                If (value = False) Then
                    Me.myPrinterJobStoreMode = "Off"
                Else
                    ' Default.
                    Me.myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property

        ''' <summary>Auth Device Name to load target</summary>
        Public Property LoadAuthDeviceName() As String
            Get
                Return myLoadAuthDeviceName
            End Get
            Set(ByVal value As String)
                myLoadAuthDeviceName = value
            End Set
        End Property

        ''' <summary>
        ''' Members take integer values from 0 upward in declaration order, for example Biometric 0,
        ''' Felica 1, None 3 and ExtraCardType 16; inserting a member shifts every later value.
        ''' </summary>
        Public Enum AuthDataTypeEnum As Integer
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
            Android
            ExtraCardType

        End Enum

        ''' <summary>
        ''' Tests run from top to bottom and the first one that passes decides the result, so the
        ''' order is the priority whenever more than one could be true.
        ''' </summary>
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                ' Biometric is tested before any card type: with DeviceAuthMethod BiometricAuth
                ' the result is Biometric whatever CardType holds. Felica, Mifare, HidIClass,
                ' Multiple and Android use this class's own tests, which require DeviceAuthMethod
                ' CardAuth.
                If IsBiometric() = True Then Return AuthDataTypeEnum.Biometric
                If IsFelica() = True Then Return AuthDataTypeEnum.Felica
                If IsMifare() = True Then Return AuthDataTypeEnum.Mifare
                ' These lines ask CardAuthSetting directly rather than this class's IsHid and
                ' similar methods, so they need CardAuthSetting to be non-Nothing and do not pass
                ' through the IsCard check here.
                If Me.CardAuthSetting.IsHid = True Then Return AuthDataTypeEnum.Hid
                If Me.CardAuthSetting.IsMifarePid = True Then Return AuthDataTypeEnum.MifarePid
                If Me.CardAuthSetting.IsLegicPid = True Then Return AuthDataTypeEnum.LegicPid
                If Me.CardAuthSetting.IsSsfc = True Then Return AuthDataTypeEnum.Ssfc
                If Me.CardAuthSetting.IsFcfGeneral = True Then Return AuthDataTypeEnum.FcfGeneral
                If Me.CardAuthSetting.IsFcfCampus = True Then Return AuthDataTypeEnum.FcfCampus
                If IsHidIClass() = True Then Return AuthDataTypeEnum.HidIClass
                If IsMultiple() = True Then Return AuthDataTypeEnum.Multiple
                If IsAndroid() = True Then Return AuthDataTypeEnum.Android
                If Me.CardAuthSetting.IsFelicaPrivate = True Then Return AuthDataTypeEnum.FelicaPrivate
                If Me.CardAuthSetting.IsTouchCardCac = True Then Return AuthDataTypeEnum.TouchCardCac
                If Me.CardAuthSetting.IsTouchCardPiv = True Then Return AuthDataTypeEnum.TouchCardPiv
                If Me.CardAuthSetting.IsExtraCardType() Then Return AuthDataTypeEnum.ExtraCardType

                ' Fallback when no test passes, for instance DeviceAuthMethod CardAuth with an
                ' empty CardType, as long as none of the CardAuthSetting flags is set either.
                Return AuthDataTypeEnum.None
            End Get
        End Property

        ''' <summary>
        ''' Second card type, hidden from XmlSerializer; it never yields ExtraCardType, and for a
        ''' card setup it never yields Biometric.
        ''' </summary>
        <XmlIgnore()> Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
            Get
                ' For card authentication the answer comes only from CanUseCardType2 and the flags
                ' ending in 2, with None when CanUseCardType2 is False or no such flag is set.
                ' Outside card authentication it mirrors IsBiometric.
                If Me.IsCard Then
                    'prevent case "Felica Private" and type2 value is not Setting.
                    If Me.CardAuthSetting.CanUseCardType2 Then
                        If CardAuthSetting.IsFelica2 Then Return AuthDataTypeEnum.Felica
                        If CardAuthSetting.IsMifare2 Then Return AuthDataTypeEnum.Mifare
                        If CardAuthSetting.IsHid2 Then Return AuthDataTypeEnum.Hid
                        If CardAuthSetting.IsMifarePid2 Then Return AuthDataTypeEnum.MifarePid
                        If CardAuthSetting.IsLegicPid2 Then Return AuthDataTypeEnum.LegicPid
                        If CardAuthSetting.IsSsfc2 Then Return AuthDataTypeEnum.Ssfc
                        If CardAuthSetting.IsFcfGeneral2 Then Return AuthDataTypeEnum.FcfGeneral
                        If CardAuthSetting.IsFcfCampus2 Then Return AuthDataTypeEnum.FcfCampus
                        If CardAuthSetting.IsHidIClass2 Then Return AuthDataTypeEnum.HidIClass
                        If CardAuthSetting.IsMultiple2 Then Return AuthDataTypeEnum.Multiple
                        If CardAuthSetting.IsAndroid2 Then Return AuthDataTypeEnum.Android
                        If CardAuthSetting.IsFelicaPrivate2 Then Return AuthDataTypeEnum.FelicaPrivate
                        If CardAuthSetting.IsTouchCardCac2 Then Return AuthDataTypeEnum.TouchCardCac
                        If CardAuthSetting.IsTouchCardPiv2 Then Return AuthDataTypeEnum.TouchCardPiv
                    End If
                    Return AuthDataTypeEnum.None
                Else
                    If Me.IsBiometric Then Return AuthDataTypeEnum.Biometric
                    Return AuthDataTypeEnum.None
                End If
            End Get
        End Property

        Public Function IsBiometric() As Boolean
            ' A Nothing or empty method returns False at once; otherwise the ordinal,
            ' case-sensitive match against BiometricAuth decides, so biometricauth gives False.
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then Return False

            If DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod) = True Then
                Return True
            End If
            Return False
        End Function
        Public Function IsFelica() As Boolean
            ' Each card test follows the same three guards before matching: the device must use
            ' card authentication, CardAuthSetting must exist and its CardType must be non-empty.
            ' Example: CardAuth with CardType Felica gives True here; BiometricAuth with the same
            ' CardType stops at the first guard with False.
            If Me.IsCard = False Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            ' Calling Equals on the constant keeps the comparison ordinal and case-sensitive, so
            ' felica does not match.
            If CardType_Felica.Equals(Me.CardAuthSetting.CardType) = True Then
                Return True
            End If
            Return False
        End Function
        Public Function IsMifare() As Boolean
            If Me.IsCard = False Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CardType_Mifare.Equals(Me.CardAuthSetting.CardType) = True Then
                Return True
            End If
            Return False
        End Function
        Public Function IsHid() As Boolean
            ' This IsHid is separate from CardAuthSetting.IsHid, which is what AuthDataType
            ' consults.
            If Me.IsCard = False Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CardType_Hid.Equals(Me.CardAuthSetting.CardType) = True Then
                Return True
            End If
            Return False
        End Function
        Public Function IsMifarePid() As Boolean
            If Me.IsCard = False Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CardType_MifarePid.Equals(Me.CardAuthSetting.CardType) = True Then
                Return True
            End If
            Return False
        End Function
        Public Function IsLegicPid() As Boolean
            If Me.IsCard = False Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CardType_LegicPid.Equals(Me.CardAuthSetting.CardType) = True Then
                Return True
            End If
            Return False
        End Function
        Public Function IsSsfc() As Boolean
            If Me.IsCard = False Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CardType_Ssfc.Equals(Me.CardAuthSetting.CardType) = True Then
                Return True
            End If
            Return False
        End Function
        Public Function IsFcfGeneral() As Boolean
            If Me.IsCard = False Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType) = True Then
                Return True
            End If
            Return False
        End Function
        Public Function IsFcfCampus() As Boolean
            If Me.IsCard = False Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType) = True Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Like the other card tests, a missing CardAuthSetting gives False.
        ''' </summary>
        Public Function IsHidIClass() As Boolean
            If Me.IsCard = False Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CardType_HidIClass.Equals(Me.CardAuthSetting.CardType) = True Then
                Return True
            End If
            Return False
        End Function

        Public Function IsMultiple() As Boolean
            If Me.IsCard = False Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CardType_Multiple.Equals(Me.CardAuthSetting.CardType) = True Then
                Return True
            End If
            Return False
        End Function

        Public Function IsAndroid() As Boolean
            If Me.IsCard = False Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CardType_Android.Equals(Me.CardAuthSetting.CardType) = True Then
                Return True
            End If
            Return False
        End Function

        Public Function IsCard() As Boolean
            ' True only for the exact text CardAuth under an ordinal comparison; Nothing, empty
            ' and BiometricAuth all give False, and every local card test depends on this.
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then Return False

            If DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod) = True Then
                Return True
            End If
            Return False
        End Function

        Public Function IsCardAuth() As Boolean
            Dim ret As Boolean = False
            ' Same outcome as IsCard for CardAuth, but Select Case compares with Visual Basic
            ' string rules, which follow the project's Option Compare setting, and a Nothing
            ' method compares as an empty string instead of being tested separately.
            Select Case DeviceAuthMethod
                Case DeviceAuthMethod_CardAuth
                    ' "CardAuth"
                    ret = True
            End Select
            Return ret
        End Function


#Region "CardType define"

        ''' <summary>
        ''' Values DeviceAuthMethod is compared against; IsCard and IsBiometric match the first two
        ''' ordinally.
        ''' </summary>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"

        ''' <summary>
        ''' No method here checks for None; it matches neither IsCard nor IsBiometric, so every
        ''' local card test returns False for it.
        ''' </summary>
        Public Const DeviceAuthMethod_None As String = "None"

        ''' <summary>
        ''' CardType values matched by the local card tests, each test comparing one of these with
        ''' CardAuthSetting.CardType.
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
        ''' The {0} slot is a composite-format placeholder: formatted with 100 it gives
        ''' ExtraCardType_100, and with 255 it gives ExtraCardType_255, the values named by the MIN
        ''' and MAX constants below.
        ''' </summary>
        Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"
        Public Const CardType_ExtraCardType_MIN As Integer = 100
        Public Const CardType_ExtraCardType_MAX As Integer = 255
        Public Const CardType_TouchCardCac As String = "TouchCardCac"
        Public Const CardType_TouchCardPiv As String = "TouchCardPiv"
        Public Const CardType_Android As String = "Android"

#End Region

#End Region

        ''' <summary>
        ''' Nothing to do because every field is initialised where it is declared: DeviceAuthMethod
        ''' empty, so IsCard and IsBiometric are False, PrinterJobStoreMode On, and fresh nested
        ''' settings.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Function Copy() As CAuthDeviceSetting

            Dim objInfo As New CAuthDeviceSetting

            With objInfo
                .DeviceAuthMethod = Me.DeviceAuthMethod

                ' Nested settings go through their own Copy instead of sharing the reference;
                ' CardAuthSetting and BiometricAuthSetting must not be Nothing here.
                .CardAuthSetting = Me.CardAuthSetting.Copy
                .BiometricAuthSetting = Me.BiometricAuthSetting.Copy

                .PrinterJobStoreMode = Me.PrinterJobStoreMode
                .LoadAuthDeviceName = Me.LoadAuthDeviceName

            End With

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean

            With objInfo
                ' DeviceAuthMethod, PrinterJobStoreMode and the nested settings are compared by
                ' calling Equals on this instance's value, which must be non-Nothing; the first
                ' mismatch returns False.
                If Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) = False Then Return False

                If Me.CardAuthSetting.Equals(.CardAuthSetting) = False Then Return False
                If Me.BiometricAuthSetting.Equals(.BiometricAuthSetting) = False Then Return False

                If Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) = False Then Return False
                ' The shared String.Equals accepts Nothing on either side, so two Nothing names
                ' are equal while Nothing against an empty string is not.
                If String.Equals(Me.LoadAuthDeviceName, .LoadAuthDeviceName) = False Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
