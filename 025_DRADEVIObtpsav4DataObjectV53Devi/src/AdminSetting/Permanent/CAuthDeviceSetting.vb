' Holds the device authentication settings: the active method, the nested card and biometric
' settings, and two print-related strings, with value-style Copy and Equals like the other setting
' classes. The Is* predicates test DeviceAuthMethod and CardAuthSetting.CardType against the
' string constants declared at the top. The two read-only properties combine those predicates, and
' further checks on CardAuthSetting, into one AuthDataTypeEnum value, taking the first test that
' passes. XmlType names the serialized type AuthDevice, and the Boolean view of the print-job flag
' is excluded from XML, so only its "On"/"Off" string is stored.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 『機能/認証機能設定』テーブル データクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="AuthDevice")> _
    Public Class CAuthDeviceSetting
        ''' <summary>デバイス認証方法</summary>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        ''' <summary>
        ''' The method names are matched exactly by IsCard, IsBiometric and IsCardAuth; an empty
        ''' DeviceAuthMethod, its initial value, or "None" makes all three return False.
        ''' </summary>
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
        Public Const DeviceAuthMethod_None As String = "None"

        ''' <summary>カード認証方式：カード種別</summary>
        Public Const CardType_Felica As String = "Felica"
        ''' <summary>
        ''' Card type names are compared ordinally against CardAuthSetting.CardType by the
        ''' predicates below. Only Felica, Mifare, Hid, MifarePid, LegicPid, Ssfc, FcfGeneral,
        ''' FcfCampus and HidIClass have a predicate in this class.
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
        ''' Composite format string: String.Format with 100 gives "ExtraCardType_100"; the MIN and
        ''' MAX constants next to it are the Integers 100 and 255.
        ''' </summary>
        Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"
        Public Const CardType_ExtraCardType_MIN As Integer = 100
        Public Const CardType_ExtraCardType_MAX As Integer = 255
        Public Const CardType_TouchCardCac As String = "TouchCardCac"
        Public Const CardType_TouchCardPiv As String = "TouchCardPiv"

        ''' <summary>ｶｰﾄﾞ認証 or 生体認証 or 認証なし</summary>
        Private myDeviceAuthMethod As String = ""
        ''' <summary>カード認証(読み取り方式,カード種別)</summary>
        Private myCardAuthSetting As New CCardAuthSetting()
        ''' <summary>生体認証(静脈認証,指認証)</summary>
        Private myBiometricAuthSetting As New CBiometricAuthSetting()
        ''' <summary>プリンタ印刷時にプリントジョブを保存する</summary>
        Private myPrinterJobStoreMode As String = "On"
        ''' <summary>負荷時認証デバイス名称</summary>
        Private myLoadAuthDeviceName As String = ""

        ''' <summary>
        ''' Members have no explicit values, so they number from 0 in declaration order: Biometric =
        ''' 0, Felica = 1, Mifare = 2, None = 3, Hid = 4, up to ExtraCardType = 15. The default of a
        ''' variable of this type is therefore Biometric, not None. Inserting a member shifts every
        ''' later number, which matters wherever the value is stored as an integer.
        ''' </summary>
        Public Enum AuthDataTypeEnum
            ''' <summary>生体認証</summary>
            Biometric
            ''' <summary>カード認証</summary>
            Felica
            Mifare
            ''' <summary>認証なし</summary>
            None
            Hid
            MifarePid
            LegicPid
            Ssfc
            FcfGeneral
            FcfCampus
            HidIClass
            FelicaPrivate
            TouchCardCac
            TouchCardPiv
            ExtraCardType
        End Enum

        ''' <summary>
        ''' デバイス認証方法
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal Value As String)
                myDeviceAuthMethod = Value
            End Set
        End Property

        ''' <summary>
        ''' カード認証情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardAuthSetting() As CCardAuthSetting
            Get
                Return myCardAuthSetting
            End Get
            Set(ByVal Value As CCardAuthSetting)
                myCardAuthSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' 生体認証
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BiometricAuthSetting() As CBiometricAuthSetting
            Get
                Return myBiometricAuthSetting
            End Get
            Set(ByVal Value As CBiometricAuthSetting)
                myBiometricAuthSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' プリンタ印刷時にプリントジョブを保存する
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property PrinterJobStoreMode() As String
            Get
                Return myPrinterJobStoreMode
            End Get
            Set(ByVal value As String)
                myPrinterJobStoreMode = value
            End Set
        End Property

        ''' <summary>
        ''' 負荷時認証デバイス名称
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property LoadAuthDeviceName() As String
            Get
                Return myLoadAuthDeviceName
            End Get
            Set(ByVal value As String)
                myLoadAuthDeviceName = value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクト複製
        ''' </summary>
        ''' <returns>
        ''' 複製されたオブジェクト参照を返却します。
        ''' </returns>
        Public Function Copy() As CAuthDeviceSetting
            ' Field initializers give the new instance its own default nested settings, which the
            ' Copy results below replace.
            Dim objRet As New CAuthDeviceSetting

            With objRet
                .DeviceAuthMethod = DeviceAuthMethod

                ' The card and biometric settings go through their own Copy instead of being
                ' shared; this throws if either has been set to Nothing. Strings are immutable, so
                ' the direct assignments around them are enough.
                .CardAuthSetting = CardAuthSetting.Copy()
                .BiometricAuthSetting = BiometricAuthSetting.Copy()

                .PrinterJobStoreMode = PrinterJobStoreMode
                .LoadAuthDeviceName = LoadAuthDeviceName
            End With

            Copy = objRet
        End Function

        ''' <summary>
        ''' オブジェクト値比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>
        ''' True = 一致, False = 不一致
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
            ' The five members are compared in order, with an early exit at the first mismatch.
            ' String.Equals on this side throws for a Nothing member, while a Nothing member on
            ' objInfo's side just gives False. IsPrinterJobStoreMode needs no separate check
            ' because it reads the same string as PrinterJobStoreMode.
            With objInfo
                'ｶｰﾄﾞ認証 or 生体認証 or 認証なし
                If (Not (DeviceAuthMethod.Equals(.DeviceAuthMethod))) Then
                    Return False
                End If
                'カード認証
                If (Not (CardAuthSetting.Equals(.CardAuthSetting))) Then
                    Return False
                End If
                '生体認証
                If (Not (BiometricAuthSetting.Equals(.BiometricAuthSetting))) Then
                    Return False
                End If
                'プリンタ印刷時にプリントジョブを保存する
                If (Not (PrinterJobStoreMode.Equals(.PrinterJobStoreMode))) Then
                    Return False
                End If
                If (Not (LoadAuthDeviceName.Equals(.LoadAuthDeviceName))) Then
                    Return False
                End If
            End With

            Return True
        End Function
        ''' <summary>
        ''' プリンタ印刷時にプリントジョブを保存するか
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get
                ' Reads True only when the stored string equals "On" under the = operator; "",
                ' "Off" or any other text reads as False.
                Return (myPrinterJobStoreMode = "On")
            End Get
            Set(ByVal Value As Boolean)
                ' The setter only ever writes "Off" or "On", so a round trip through this property
                ' normalises any other text that arrived through PrinterJobStoreMode.
                If Value = False Then
                    myPrinterJobStoreMode = "Off"
                Else
                    myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Being read-only, this is not written by XmlSerializer; it is derived on every read from
        ''' DeviceAuthMethod and CardAuthSetting. Branches run in a fixed order and the first true
        ''' one wins, so if two could both hold, the earlier branch decides; for example
        ''' "BiometricAuth" returns Biometric before any card test. Felica, Mifare and HidIClass go
        ''' through this class's predicates, which require IsCard. The other card tests are read
        ''' straight from CardAuthSetting, which must not be Nothing once the first three checks
        ''' fail.
        ''' </summary>
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                If IsBiometric() Then
                    Return AuthDataTypeEnum.Biometric
                ElseIf IsFelica() Then 'Felica
                    Return AuthDataTypeEnum.Felica
                ElseIf IsMifare() Then
                    Return AuthDataTypeEnum.Mifare
                ElseIf CardAuthSetting.IsHid Then 'HID
                    Return AuthDataTypeEnum.Hid
                ElseIf CardAuthSetting.IsMifarePid Then  'MifarePid
                    Return AuthDataTypeEnum.MifarePid
                ElseIf CardAuthSetting.IsLegicPid Then  'LegicPid
                    Return AuthDataTypeEnum.LegicPid
                ElseIf CardAuthSetting.IsSsfc Then  'Touch&Print:Ssfc
                    Return AuthDataTypeEnum.Ssfc
                ElseIf CardAuthSetting.IsFcfGeneral Then  'Touch&Print:FcfGeneral
                    Return AuthDataTypeEnum.FcfGeneral
                ElseIf CardAuthSetting.IsFcfCampus Then  'Touch&Print:FcfCampus
                    Return AuthDataTypeEnum.FcfCampus
                ElseIf IsHidIClass() Then 'HidIClass
                    Return AuthDataTypeEnum.HidIClass
                ElseIf CardAuthSetting.IsFelicaPrivate Then 'FelicaPrivate
                    Return AuthDataTypeEnum.FelicaPrivate
                ElseIf CardAuthSetting.IsTouchCardCac Then 'TouchCardCac
                    Return AuthDataTypeEnum.TouchCardCac
                ElseIf CardAuthSetting.IsTouchCardPiv Then  'TouchCardPiv
                    Return AuthDataTypeEnum.TouchCardPiv
                ElseIf CardAuthSetting.IsExtraCardType() Then  'ExtraCardType
                    Return AuthDataTypeEnum.ExtraCardType
                End If

                'Default
                Return AuthDataTypeEnum.None
            End Get
        End Property

        ''' <summary>
        ''' Mirrors AuthDataType for the second card type, with no ExtraCardType branch. Example:
        ''' DeviceAuthMethod "CardAuth" with CanUseCardType2 False skips every inner test and falls
        ''' through to None. "BiometricAuth" gives Biometric, and any other method gives None.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
            Get
                ' Card is tested before biometric here, the reverse of AuthDataType.
                ' DeviceAuthMethod can equal only one constant, so the two tests never both pass
                ' and the order does not change the result.
                If IsCard() Then
                    If CardAuthSetting.CanUseCardType2 Then
                        If (CardAuthSetting.IsFelica2) Then
                            Return AuthDataTypeEnum.Felica
                        ElseIf (CardAuthSetting.IsMifare2) Then
                            Return AuthDataTypeEnum.Mifare
                        ElseIf (CardAuthSetting.IsHid2) Then
                            Return AuthDataTypeEnum.Hid
                        ElseIf (CardAuthSetting.IsMifarePid2) Then
                            Return AuthDataTypeEnum.MifarePid
                        ElseIf (CardAuthSetting.IsLegicPid2) Then
                            Return AuthDataTypeEnum.LegicPid
                        ElseIf (CardAuthSetting.IsSsfc2) Then
                            Return AuthDataTypeEnum.Ssfc
                        ElseIf (CardAuthSetting.IsFcfGeneral2) Then
                            Return AuthDataTypeEnum.FcfGeneral
                        ElseIf (CardAuthSetting.IsFcfCampus2) Then
                            Return AuthDataTypeEnum.FcfCampus
                        ElseIf (CardAuthSetting.IsHidIClass2) Then
                            Return AuthDataTypeEnum.HidIClass
                        ElseIf CardAuthSetting.IsFelicaPrivate2 Then 'FelicaPrivate
                            Return AuthDataTypeEnum.FelicaPrivate
                        ElseIf CardAuthSetting.IsTouchCardCac2 Then 'TouchCardCac
                            Return AuthDataTypeEnum.TouchCardCac
                        ElseIf CardAuthSetting.IsTouchCardPiv2 Then 'TouchCardPiv
                            Return AuthDataTypeEnum.TouchCardPiv
                        End If
                    End If
                ElseIf IsBiometric() Then
                    Return AuthDataTypeEnum.Biometric
                End If

                Return AuthDataTypeEnum.None

            End Get
        End Property

        ''' <summary>
        ''' Nothing and empty are rejected first. String.Equals then compares ordinally and
        ''' case-sensitively, so only "BiometricAuth" exactly returns True and "biometricauth"
        ''' returns False.
        ''' </summary>
        Public Function IsBiometric() As Boolean

            If DeviceAuthMethod Is Nothing OrElse "".Equals(DeviceAuthMethod) Then Return False
            If DeviceAuthMethod_BiometricAuth.Equals(DeviceAuthMethod) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Each card-type predicate follows the same guard chain: the method must be CardAuth,
        ''' CardAuthSetting must exist, CardType must be non-empty, and then CardType must equal the
        ''' constant exactly. Example: method "CardAuth" with CardType "Felica" gives True; the same
        ''' CardType with method "BiometricAuth" gives False.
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
        ''' This predicate applies the IsCard guard, but AuthDataType calls CardAuthSetting.IsHid
        ''' instead, so its result does not come through this method.
        ''' </summary>
        Public Function IsHid() As Boolean

            If IsCard() = False Then Return False
            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False
            If CardType_Hid.Equals(CardAuthSetting.CardType) Then Return True

            Return False
        End Function

        Public Function IsMifarePid() As Boolean

            If IsCard() = False Then Return False
            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False
            If CardType_MifarePid.Equals(CardAuthSetting.CardType) Then Return True

            Return False
        End Function

        Public Function IsLegicPid() As Boolean

            If IsCard() = False Then Return False
            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False
            If CardType_LegicPid.Equals(CardAuthSetting.CardType) Then Return True

            Return False
        End Function

        Public Function IsSsfc() As Boolean

            If IsCard() = False Then Return False
            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False
            If CardType_Ssfc.Equals(CardAuthSetting.CardType) Then Return True

            Return False
        End Function

        Public Function IsFcfGeneral() As Boolean

            If IsCard() = False Then Return False
            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False
            If CardType_FcfGeneral.Equals(CardAuthSetting.CardType) Then Return True

            Return False
        End Function

        Public Function IsFcfCampus() As Boolean

            If IsCard() = False Then Return False
            If CardAuthSetting Is Nothing Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False
            If CardType_FcfCampus.Equals(CardAuthSetting.CardType) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' Unlike the predicates above, this one reads CardAuthSetting.CardType without first
        ''' checking CardAuthSetting for Nothing. It therefore needs CardAuthSetting to be set
        ''' whenever the method is CardAuth.
        ''' </summary>
        Public Function IsHidIClass() As Boolean

            If IsCard() = False Then Return False
            If CardAuthSetting.CardType Is Nothing OrElse "".Equals(CardAuthSetting.CardType) Then Return False
            If CardType_HidIClass.Equals(CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' This is the gate for every card-type predicate in this class: an ordinal, case-sensitive
        ''' match against "CardAuth", with Nothing and empty returning False.
        ''' </summary>
        Public Function IsCard() As Boolean

            If DeviceAuthMethod Is Nothing OrElse "".Equals(DeviceAuthMethod) Then Return False
            If DeviceAuthMethod_CardAuth.Equals(DeviceAuthMethod) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Gives the same answer as IsCard for "CardAuth". Select Case uses Visual Basic string
        ''' comparison, which follows the Option Compare setting and treats Nothing as an empty
        ''' string, so Nothing falls to Case Else instead of throwing.
        ''' </summary>
        Public Function IsCardAuth() As Boolean

            Select Case DeviceAuthMethod
                Case DeviceAuthMethod_CardAuth
                    Return True
                Case Else
                    Return False
            End Select
        End Function

    End Class
End Namespace
