' Describes which authentication method the device uses (card, biometric or none) through the
' DeviceAuthMethod string. It also holds card and biometric sub-settings, a printer-job store
' switch and the name of the auth device to load, serialised under the type name AuthDevice. The
' Is* helpers test DeviceAuthMethod and the card type by exact string match. AuthDataType and
' AuthDataCardType2 combine those helpers with CardAuthSetting's own checks, reducing the
' configuration to one AuthDataTypeEnum value for the first and second card type. Copy calls each
' sub-setting's Copy, and Equals compares the fields one by one.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 認証デバイス
    ''' </summary>
    <XmlTypeAttribute(TypeName:="AuthDevice")> _
    Public Class CAuthDeviceSetting

        'DeviceAuthMethod列挙
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        ''' <summary>
        ''' DeviceAuthMethod is free text; the Is* checks match these names exactly and
        ''' case-sensitively. Any other value, including the default "", counts as neither card nor
        ''' biometric.
        ''' </summary>
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
        Public Const DeviceAuthMethod_None As String = "None"

        '内部コード
        Public Const CardType_Felica As String = "Felica"
        ''' <summary>
        ''' The card-type checks below compare CardAuthSetting.CardType with these names exactly.
        ''' Felica, Mifare and HidIClass are the ones AuthDataType reaches through this class's own
        ''' checks.
        ''' </summary>
        Public Const CardType_Mifare As String = "Mifare"
        Public Const CardType_Hid As String = "Hid"
        Public Const CardType_MifarePid As String = "MifarePid"
        Public Const CardType_LegicPid As String = "LegicPid"
        Public Const CardType_Ssfc As String = "Ssfc"
        Public Const CardType_FcfGeneral As String = "FcfGeneral"
        Public Const CardType_FcfCampus As String = "FcfCampus"
        Public Const CardType_HidIClass As String = "HidIClass"
        ''' <summary>
        ''' A format string for numbered card types: String.Format(CardType_ExtraCardTypeFormat,
        ''' 100) gives "ExtraCardType_100".
        ''' </summary>
        Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"
        Public Const CardType_ExtraCardType_MIN As Integer = 100
        Public Const CardType_ExtraCardType_MAX As Integer = 255

        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal Value As String)
                myDeviceAuthMethod = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to "", which every Is* check treats as no method, so a new object reports
        ''' AuthDataType None.
        ''' </summary>
        Private myDeviceAuthMethod As String = ""

        Public Property CardAuthSetting() As CCardAuthSetting
            Get
                Return myCardAuthSetting
            End Get
            Set(ByVal Value As CCardAuthSetting)
                myCardAuthSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Both sub-settings start as new objects, so the card checks' Nothing guards only matter
        ''' after Nothing has been assigned through the property.
        ''' </summary>
        Private myCardAuthSetting As New CCardAuthSetting

        Public Property BiometricAuthSetting() As CBiometricAuthSetting
            Get
                Return myBiometricAuthSetting
            End Get
            Set(ByVal Value As CBiometricAuthSetting)
                myBiometricAuthSetting = Value
            End Set
        End Property
        Private myBiometricAuthSetting As New CBiometricAuthSetting

        Public Property PrinterJobStoreMode() As String
            Get
                Return myPrinterJobStoreMode
            End Get
            Set(ByVal Value As String)
                myPrinterJobStoreMode = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to "On", so IsPrinterJobStoreMode reads True on a new object.
        ''' </summary>
        Private myPrinterJobStoreMode As String = "On"

        ''' <summary>
        ''' ロードする認証デバイスの機器名を保存します。
        ''' </summary>
        ''' <remarks>
        ''' NOTE: 0.9.3から追加。後方互換性を損なわないように明示的にプロパティ名が入っていないElement
        ''' では取得できません。
        ''' </remarks>
        Public Property LoadAuthDeviceName() As String
            Get
                Return myLoadAuthDeviceName
            End Get
            Set(ByVal Value As String)
                myLoadAuthDeviceName = Value
            End Set
        End Property
        Private myLoadAuthDeviceName As String = ""

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Strings are shared, which is harmless since they are immutable. The sub-settings go
        ''' through their own Copy methods, so how deeply they are duplicated depends on those
        ''' methods.
        ''' </summary>
        Public Function Copy() As CAuthDeviceSetting
            Dim newObj As New CAuthDeviceSetting
            With newObj
                .DeviceAuthMethod = Me.DeviceAuthMethod
                .CardAuthSetting = Me.CardAuthSetting.Copy
                .BiometricAuthSetting = Me.BiometricAuthSetting.Copy
                .PrinterJobStoreMode = Me.PrinterJobStoreMode
                .LoadAuthDeviceName = Me.LoadAuthDeviceName
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' DeviceAuthMethod and PrinterJobStoreMode are compared by calling Equals on this object's
        ''' value, so they must be non-Nothing here. LoadAuthDeviceName uses the shared
        ''' String.Equals, which treats two Nothing values as equal. objInfo itself must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean

            With objInfo
                If Not Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) Then Return False
                If Not Me.CardAuthSetting.Equals(.CardAuthSetting) Then Return False
                If Not Me.BiometricAuthSetting.Equals(.BiometricAuthSetting) Then Return False
                If Not Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) Then Return False
                If Not String.Equals(Me.LoadAuthDeviceName, .LoadAuthDeviceName) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' プリンタジョブの保留ボックスへの保存オプション
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get
                ' Only exact "On" reads True; "", "Off" and "on" all read False, and the field is
                ' not rewritten on read.
                If myPrinterJobStoreMode = "On" Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always stores "On" or "Off", never other text.
                If Value = False Then
                    myPrinterJobStoreMode = "Off"
                Else
                    myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property

        ''' <summary>
        ''' 認証データ種類
        ''' </summary>
        Public Enum AuthDataTypeEnum
            ''' <summary>
            ''' Members take the values 0 to 11 in declaration order. So Biometric is 0, None is 3,
            ''' and a default-initialised AuthDataTypeEnum variable reads Biometric, not None.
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
            ''' <summary>
            ''' FelicaPrivate has no CardType constant or Is* method in this class. It is reported
            ''' only through CardAuthSetting.IsFelicaPrivate and IsFelicaPrivate2.
            ''' </summary>
            FelicaPrivate
        End Enum

        ''' <summary>
        ''' The first match wins, and biometric is tested before any card type. A card type counts
        ''' only when DeviceAuthMethod is CardAuth, as in this class's own checks; reaching the
        ''' types asked of CardAuthSetting directly needs CardAuthSetting to be set.
        ''' </summary>
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                ' Example: DeviceAuthMethod "CardAuth" with CardType "Mifare" fails IsBiometric
                ' and IsFelica, then returns Mifare at the IsMifare test. With DeviceAuthMethod
                ' "None", the Not IsCard branch returns None before any card type is looked at.
                If IsBiometric() Then
                    Return AuthDataTypeEnum.Biometric
                ElseIf Not IsCard() Then
                    Return AuthDataTypeEnum.None
                ElseIf IsFelica() Then
                    Return AuthDataTypeEnum.Felica
                ElseIf IsMifare() Then
                    Return AuthDataTypeEnum.Mifare
                ElseIf CardAuthSetting.IsHid Then
                    Return AuthDataTypeEnum.Hid
                ElseIf CardAuthSetting.IsMifarePid Then
                    Return AuthDataTypeEnum.MifarePid
                ElseIf CardAuthSetting.IsLegicPid Then
                    Return AuthDataTypeEnum.LegicPid
                ElseIf CardAuthSetting.IsSsfc Then
                    Return AuthDataTypeEnum.Ssfc
                ElseIf CardAuthSetting.IsFcfGeneral Then
                    Return AuthDataTypeEnum.FcfGeneral
                ElseIf CardAuthSetting.IsFcfCampus Then
                    Return AuthDataTypeEnum.FcfCampus
                ElseIf IsHidIClass() Then
                    Return AuthDataTypeEnum.HidIClass
                ElseIf CardAuthSetting.IsFelicaPrivate Then
                    Return AuthDataTypeEnum.FelicaPrivate
                Else
                    Return AuthDataTypeEnum.None
                End If
            End Get
        End Property

        ''' <summary>
        ''' カードの2種類目自動判別または生体認証データの類型 Felica
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
            Get
                ' The secondary type is sought only when the method is CardAuth, and
                ' CanUseCardType2 is then read from CardAuthSetting, so it must be set. If
                ' CanUseCardType2 is False, control leaves the outer If without testing
                ' IsBiometric and returns None. Example: CardAuth with CanUseCardType2 False gives
                ' None, while BiometricAuth gives Biometric.
                If IsCard() Then
                    If CardAuthSetting.CanUseCardType2 Then
                        ' Every secondary type comes from CardAuthSetting's *2 properties, tested
                        ' in enum order; the first True wins.
                        If CardAuthSetting.IsFelica2 Then
                            Return AuthDataTypeEnum.Felica
                        ElseIf CardAuthSetting.IsMifare2 Then
                            Return AuthDataTypeEnum.Mifare
                        ElseIf CardAuthSetting.IsHid2 Then
                            Return AuthDataTypeEnum.Hid
                        ElseIf CardAuthSetting.IsMifarePid2 Then
                            Return AuthDataTypeEnum.MifarePid
                        ElseIf CardAuthSetting.IsLegicPid2 Then
                            Return AuthDataTypeEnum.LegicPid
                        ElseIf CardAuthSetting.IsSsfc2 Then
                            Return AuthDataTypeEnum.Ssfc
                        ElseIf CardAuthSetting.IsFcfGeneral2 Then
                            Return AuthDataTypeEnum.FcfGeneral
                        ElseIf CardAuthSetting.IsFcfCampus2 Then
                            Return AuthDataTypeEnum.FcfCampus
                        ElseIf CardAuthSetting.IsHidIClass2 Then
                            Return AuthDataTypeEnum.HidIClass
                        ElseIf CardAuthSetting.IsFelicaPrivate2 Then
                            Return AuthDataTypeEnum.FelicaPrivate
                        Else
                            Return AuthDataTypeEnum.None
                        End If
                    End If

                ElseIf IsBiometric() Then
                    Return AuthDataTypeEnum.Biometric
                End If
                Return AuthDataTypeEnum.None
            End Get
        End Property

        ''' <summary>
        ''' An exact, case-sensitive match against "BiometricAuth". Nothing and "" are turned away
        ''' first, so they give False rather than an exception.
        ''' </summary>
        Public Function IsBiometric() As Boolean
            If DeviceAuthMethod Is Nothing OrElse "".Equals(DeviceAuthMethod) Then Return False
            If DeviceAuthMethod_BiometricAuth.Equals(DeviceAuthMethod) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Like each card-type check below it, this needs all four conditions: method CardAuth, a
        ''' non-Nothing CardAuthSetting, a non-empty CardType, and an exact case-sensitive match
        ''' with the type's constant. Failing any step gives False, not an exception.
        ''' </summary>
        Public Function IsFelica() As Boolean
            If IsCard() = False Then Return False

            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False

            If CardType_Felica.Equals(CardAuthSetting.CardType) Then Return True
            Return False

        End Function

        Public Function IsMifare() As Boolean
            If IsCard() = False Then Return False

            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False

            If CardType_Mifare.Equals(CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' AuthDataType does not call IsHid; it asks CardAuthSetting.IsHid instead, so this method
        ''' does not decide the reported type.
        ''' </summary>
        Public Function IsHid() As Boolean
            If IsCard() = False Then Return False

            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False

            If CardType_Hid.Equals(CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Like IsHid, this is not the check AuthDataType uses for MifarePid.
        ''' </summary>
        Public Function IsMifarePid() As Boolean
            If IsCard() = False Then Return False

            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False

            If CardType_MifarePid.Equals(CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Like IsHid, this is not the check AuthDataType uses for LegicPid.
        ''' </summary>
        Public Function IsLegicPid() As Boolean
            If IsCard() = False Then Return False

            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False

            If CardType_LegicPid.Equals(CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Like IsHid, this is not the check AuthDataType uses for Ssfc.
        ''' </summary>
        Public Function IsSsfc() As Boolean
            If IsCard() = False Then Return False

            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False

            If CardType_Ssfc.Equals(CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Like IsHid, this is not the check AuthDataType uses for FcfGeneral.
        ''' </summary>
        Public Function IsFcfGeneral() As Boolean
            If IsCard() = False Then Return False

            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False

            If CardType_FcfGeneral.Equals(CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Like IsHid, this is not the check AuthDataType uses for FcfCampus.
        ''' </summary>
        Public Function IsFcfCampus() As Boolean
            If IsCard() = False Then Return False

            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False

            If CardType_FcfCampus.Equals(CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Unlike the checks just above, this one is what AuthDataType uses to report HidIClass, so
        ''' its result decides that case.
        ''' </summary>
        Public Function IsHidIClass() As Boolean
            If IsCard() = False Then Return False
            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False

            If CardType_HidIClass.Equals(CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' IsCard gates every card-type check here and both AuthDataType properties. It uses
        ''' ordinal String.Equals, so "cardauth" is not treated as a card method.
        ''' </summary>
        Public Function IsCard() As Boolean
            If DeviceAuthMethod Is Nothing OrElse "".Equals(DeviceAuthMethod) Then Return False
            If DeviceAuthMethod_CardAuth.Equals(DeviceAuthMethod) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' For Nothing, "" and "CardAuth" this agrees with IsCard. Select Case uses VB string
        ''' comparison, where Nothing counts as "" and matches no Case, so no exception is raised.
        ''' </summary>
        Public Function IsCardAuth() As Boolean
            Select Case DeviceAuthMethod
                Case DeviceAuthMethod_CardAuth
                    Return True
            End Select
            Return False
        End Function

    End Class


End Namespace
