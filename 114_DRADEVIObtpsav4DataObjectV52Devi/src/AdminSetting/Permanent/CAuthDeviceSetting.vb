' Models device authentication settings: a method string, nested card and biometric setting
' objects, a printer job store mode and a name, serialized under the XML type name "AuthDevice".
' DeviceAuthMethod is the switch for everything else. IsCard and IsBiometric compare it with the
' method constants, and each card predicate first requires IsCard and then matches
' CardAuthSetting.CardType against one card constant. AuthDataType and AuthDataCardType2 combine
' these checks into an AuthDataTypeEnum value. Copy and Equals cover all five stored fields and
' delegate the nested objects to their own methods, while IsPrinterJobStoreMode is a Boolean view
' over the "On"/"Off" text.
#Region " Option "

Option Explicit On
Option Strict On

#End Region

#Region " Import "

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter


#End Region

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' デバイス認証の設定のData Objectクラス
    ''' </summary>
    <System.Serializable(), Xml.Serialization.XmlType("AuthDevice")> _
    Public Class CAuthDeviceSetting

#Region " Field Parameter "
        ''' <summary>
        ''' デバイス認証方式
        ''' </summary>
        Private myDeviceAuthMethod As String = ""

        ''' <summary>
        ''' カード認証方式 (カード認証時のみ設定)
        ''' </summary>
        Private myCardAuthSetting As New CCardAuthSetting

        ''' <summary>
        ''' 生態認証方式 (生態認証時のみ設定)
        ''' </summary>
        Private myBiometricAuthSetting As New CBiometricAuthSetting

        ''' <summary>プリンタジョブ保存を使用するか</summary>
        Private myPrinterJobStoreMode As String = "On"

        ''' <summary>プリンタジョブ保存の認証情報</summary>
        Private myLoadAuthDeviceName As String = ""
#End Region

        ''' <summary>デバイス認証方式 Card</summary>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        ''' <summary>デバイス認証方式 Biometric</summary>
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
        ''' <summary>デバイス認証方式なし</summary>
        Public Const DeviceAuthMethod_None As String = "None"

        ''' <summary>カード方式 FeliCa(Sony)</summary>
        Public Const CardType_Felica As String = "Felica"
        ''' <summary>カード方式 Mifare(Philips)</summary>
        Public Const CardType_Mifare As String = "Mifare"
        ''' <summary>カード方式 Hid(HID)</summary>
        Public Const CardType_Hid As String = "Hid"
        ''' <summary>カード方式 Mifare+PID</summary>
        Public Const CardType_MifarePid As String = "MifarePid"
        ''' <summary>カード方式 LegicPID</summary>
        Public Const CardType_LegicPid As String = "LegicPid"
        ''' <summary>カード方式 SSFC</summary>
        Public Const CardType_Ssfc As String = "Ssfc"
        ''' <summary>カード方式 フィリピン国家身分証カード 共用カード</summary>
        Public Const CardType_FcfGeneral As String = "FcfGeneral"
        ''' <summary>カード方式 フィリピン国家身分証カード キャンパスカード</summary>
        Public Const CardType_FcfCampus As String = "FcfCampus"
        ''' <summary>カード方式 Hid iClass</summary>
        Public Const CardType_HidIClass As String = "HidIClass"
        ''' <summary>
        ''' カードタイプ(拡張)表示名format
        ''' </summary>
        Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"
        ''' <summary>
        ''' カードタイプ(拡張)最小値
        ''' </summary>
        Public Const CardType_ExtraCardType_MIN As Integer = &H64
        ''' <summary>
        ''' カードタイプ(拡張)最大値
        ''' </summary>
        Public Const CardType_ExtraCardType_MAX As Integer = &HFF


#Region " Property "
        ''' <summary>デバイス認証方式</summary>
        Public Property DeviceAuthMethod() As String
            Get
                ' Returns the raw stored text. The predicates treat Nothing and "" alike as no
                ' method.
                Return myDeviceAuthMethod
            End Get
            Set(ByVal Value As String)
                ' Nothing is normalized on set. Because IsCard and IsBiometric use ordinal
                ' String.Equals, "cardauth" counts as neither card nor biometric.
                myDeviceAuthMethod = Value
            End Set
        End Property

        ''' <summary>カード認証方式</summary>
        Public Property CardAuthSetting() As CCardAuthSetting
            Get
                ' Returns the stored object itself, so edits made through it change this setting.
                ' Copy builds a new CAuthDeviceSetting for independent edits.
                Return myCardAuthSetting
            End Get
            Set(ByVal Value As CCardAuthSetting)
                ' Nothing is accepted here. The card predicates guard against it, but Copy, Equals
                ' and the later branches of AuthDataType and AuthDataCardType2 call members on it
                ' directly.
                myCardAuthSetting = Value
            End Set
        End Property

        ''' <summary>生態認証方式</summary>
        Public Property BiometricAuthSetting() As CBiometricAuthSetting
            Get
                ' Same sharing as CardAuthSetting: the getter hands out the stored object itself.
                Return myBiometricAuthSetting
            End Get
            Set(ByVal Value As CBiometricAuthSetting)
                myBiometricAuthSetting = Value
            End Set
        End Property

        ''' <summary>プリンタジョブ保存を使用するか</summary>
        Public Property PrinterJobStoreMode() As String
            Get
                ' A new instance returns "On", so IsPrinterJobStoreMode starts as True.
                Return myPrinterJobStoreMode
            End Get
            Set(ByVal value As String)
                ' Any text is stored. IsPrinterJobStoreMode reads only "On" as True.
                myPrinterJobStoreMode = value
            End Set
        End Property
        ''' <summary>プリンタジョブ保存の認証情報</summary>
        Public Property LoadAuthDeviceName() As String
            Get
                Return myLoadAuthDeviceName
            End Get
            Set(ByVal value As String)
                ' Stored without checks. Copy and Equals both include it.
                myLoadAuthDeviceName = value
            End Set
        End Property
#End Region

#Region " コンストラクタ "

        ''' <summary>
        ''' Defaults come from the field initializers: an empty method, fresh card and biometric
        ''' objects, mode "On" and an empty name. XmlSerializer requires this public parameterless
        ''' constructor.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region " メソッド "
        ''' <summary>すべてのフィールドの情報を別のインスタンスにコピーする</summary>
        Public Function Copy() As CAuthDeviceSetting

            ' Starts from the defaults, and each one is overwritten below.
            Dim wkCopySetting As New CAuthDeviceSetting()
            With wkCopySetting

                ' Strings are immutable, so assigning the reference gives the copy an independent
                ' value.
                .DeviceAuthMethod = Me.DeviceAuthMethod
                '⇒ 1つのフィールドが別の独自データ型(クラス)を格納している場合、そのクラスの COPY メソッドを呼び出す。
                .CardAuthSetting = Me.CardAuthSetting.Copy()
                ' Like CardAuthSetting, the biometric setting goes through its own Copy instead of
                ' being assigned directly, which requires it to be non-Nothing.
                .BiometricAuthSetting = Me.BiometricAuthSetting.Copy
                .PrinterJobStoreMode = Me.PrinterJobStoreMode
                .LoadAuthDeviceName = Me.LoadAuthDeviceName

            End With

            Return wkCopySetting
        End Function

        ''' <summary>すべてのフィールドの値が等しいか比較する</summary>
        Public Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean

            ' Checks stop at the first difference. DeviceAuthMethod and PrinterJobStoreMode call
            ' Equals as instance methods, so a Nothing value on this side, or objInfo being
            ' Nothing, throws. A Nothing value on objInfo's side gives False.
            If (Me.DeviceAuthMethod.Equals(objInfo.DeviceAuthMethod) = False) Then
                Return False
            End If
            '⇒ 1つのフィールドが別の独自データ型(クラス)を格納している場合、そのクラスの EQUALS メソッドを呼び出す
            If (Me.CardAuthSetting.Equals(objInfo.CardAuthSetting) = False) Then
                Return False
            End If
            '⇒ 1つのフィールドが別の独自データ型(クラス)を格納している場合、そのクラスの EQUALS メソッドを呼び出す
            If (Me.BiometricAuthSetting.Equals(objInfo.BiometricAuthSetting) = False) Then
                Return False
            End If

            ' The text is compared, not its meaning. "Off" and "" both make IsPrinterJobStoreMode
            ' False, yet they count as different here.
            If (Me.PrinterJobStoreMode.Equals(objInfo.PrinterJobStoreMode) = False) Then
                Return False
            End If

            ' LoadAuthDeviceName is compared as text; Nothing equals only Nothing.
            If (String.Equals(Me.LoadAuthDeviceName, objInfo.LoadAuthDeviceName) = False) Then
                Return False
            End If

            ' True only when all five stored fields match. The derived properties are not
            ' compared, since they follow from these fields.
            Return True
        End Function

#End Region

#Region " Enum "
        ''' <summary>
        ''' デバイス認証方式のタイプ
        ''' </summary>
        Public Enum AuthDataTypeEnum

            ''' <summary>生体認証</summary>
            Biometric = 0

            ''' <summary>Felica</summary>
            Felica = 1

            ''' <summary>Mifare</summary>
            Mifare = 2

            ''' <summary>なし</summary>
            None = 3

            ''' <summary>Hid</summary>
            Hid = 4

            ''' <summary>Mifare_Pid</summary>
            MifarePid = 5

            ''' <summary>Legic_Pid</summary>
            LegicPid = 6

            ''' <summary>Ssfc</summary>
            Ssfc = 7

            ''' <summary>FcfGeneral</summary>
            FcfGeneral = 8

            ''' <summary>FcfCampus</summary>
            FcfCampus = 9

            ''' <summary>HidIClass</summary>
            HidIClass = 10

            ''' <summary>FelicaPrivate</summary>
            FelicaPrivate = 11

            ''' <summary>
            ''' 拡張カード
            ''' </summary>
            ExtraCardType = 12

        End Enum
#End Region

        ''' <summary>
        ''' Excluded from XML, so the mode is written once, as the PrinterJobStoreMode text.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get

                ' Uses VB string equality, which follows the Option Compare setting. "On" gives
                ' True, while "Off", "" and Nothing give False.
                If Me.myPrinterJobStoreMode = "On" Then
                    Return True
                End If

                Return False

            End Get

            Set(ByVal value As Boolean)

                ' Only the two canonical strings are written. Setting True and then reading
                ' PrinterJobStoreMode gives "On"; setting False gives "Off".
                If value = False Then
                    Me.myPrinterJobStoreMode = "Off"
                Else
                    Me.myPrinterJobStoreMode = "On"
                End If

            End Set

        End Property

        ''' <summary>
        ''' 認証データタイプを取得する
        ''' </summary>
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                ' First match wins, with Biometric tested first. A card type counts only when
                ' DeviceAuthMethod is CardAuth; Felica, Mifare and HidIClass use this class's
                ' checks, while the other card types ask CardAuthSetting directly. None is
                ' returned when every test fails. Being read-only, this property is not written by
                ' XmlSerializer.
                If Me.IsBiometric Then
                    ' A biometric method returns Biometric even if CardAuthSetting still holds a
                    ' card type.
                    Return AuthDataTypeEnum.Biometric
                ElseIf Not Me.IsCard Then
                    ' Any other method, for example "None", "" or Nothing, ends here before
                    ' CardAuthSetting is read.
                    Return AuthDataTypeEnum.None
                ElseIf Me.IsFelica Then
                    ' Example: DeviceAuthMethod "CardAuth" with CardType "Felica" makes
                    ' IsBiometric False, IsCard True and IsFelica True, so Felica is returned.
                    Return AuthDataTypeEnum.Felica
                ElseIf Me.IsMifare Then
                    Return AuthDataTypeEnum.Mifare
                ElseIf Me.CardAuthSetting.IsHid Then
                    Return AuthDataTypeEnum.Hid
                ElseIf Me.CardAuthSetting.IsMifarePid Then
                    Return AuthDataTypeEnum.MifarePid
                ElseIf Me.CardAuthSetting.IsLegicPid Then
                    Return AuthDataTypeEnum.LegicPid
                ElseIf Me.CardAuthSetting.IsSsfc Then
                    Return AuthDataTypeEnum.Ssfc
                ElseIf Me.CardAuthSetting.IsFcfGeneral Then
                    Return AuthDataTypeEnum.FcfGeneral
                ElseIf Me.CardAuthSetting.IsFcfCampus Then
                    Return AuthDataTypeEnum.FcfCampus
                ElseIf Me.IsHidIClass Then
                    ' IsHidIClass checks CardAuthSetting for Nothing before anything else, so this
                    ' branch alone among the later ones does not throw on Nothing.
                    Return AuthDataTypeEnum.HidIClass
                ElseIf Me.CardAuthSetting.IsFelicaPrivate Then
                    Return AuthDataTypeEnum.FelicaPrivate
                ElseIf Me.CardAuthSetting.IsExtraCardType() Then
                    ' ExtraCardType is the last card test, so any earlier match takes precedence.
                    Return AuthDataTypeEnum.ExtraCardType
                Else
                    ' Example: "CardAuth" with an empty CardType ends here, giving the same None
                    ' as the non-card case.
                    Return AuthDataTypeEnum.None
                End If
            End Get
        End Property
        ''' <summary>
        ''' カード方式2の認証データタイプを取得する
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
            Get
                ' Unlike AuthDataType, card is tested before biometric, and this property is
                ' XmlIgnore. Both tests read the one DeviceAuthMethod string, so the order cannot
                ' change the result.
                If Me.IsCard() Then
                    '対応する機能がある
                    If Me.CardAuthSetting.CanUseCardType2 Then
                        If Me.CardAuthSetting.IsFelica2 Then
                            ' The second-type mapping reuses the primary enum values. It has no
                            ' branch for ExtraCardType, so that value is never returned here.
                            Return AuthDataTypeEnum.Felica
                        ElseIf Me.CardAuthSetting.IsMifare2 Then
                            Return AuthDataTypeEnum.Mifare
                        ElseIf Me.CardAuthSetting.IsHid2 Then
                            Return AuthDataTypeEnum.Hid
                        ElseIf Me.CardAuthSetting.IsMifarePid2 Then
                            Return AuthDataTypeEnum.MifarePid
                        ElseIf Me.CardAuthSetting.IsLegicPid2 Then
                            Return AuthDataTypeEnum.LegicPid
                        ElseIf Me.CardAuthSetting.IsSsfc2 Then
                            Return AuthDataTypeEnum.Ssfc
                        ElseIf Me.CardAuthSetting.IsFcfGeneral2 Then
                            Return AuthDataTypeEnum.FcfGeneral
                        ElseIf Me.CardAuthSetting.IsFcfCampus2 Then
                            Return AuthDataTypeEnum.FcfCampus
                        ElseIf Me.CardAuthSetting.IsHidIClass2 Then
                            Return AuthDataTypeEnum.HidIClass
                        ElseIf Me.CardAuthSetting.IsFelicaPrivate2 Then
                            Return AuthDataTypeEnum.FelicaPrivate
                        End If
                    End If
                ElseIf Me.IsBiometric() Then
                    ' Reached only when the method is not card authentication.
                    Return AuthDataTypeEnum.Biometric
                End If
                ' Covers three cases: a method that is neither card nor biometric, card
                ' authentication without second-type support, and a second type that matches no
                ' branch.
                Return AuthDataTypeEnum.None
            End Get
        End Property


        ''' <summary>
        ''' 生態認証かどうかを返す
        ''' </summary>
        Public Function IsBiometric() As Boolean
            ' Nothing and "" are rejected before comparing. String.Equals on the constant is
            ' ordinal, so only exactly "BiometricAuth" returns True.
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then
                Return False
            ElseIf CAuthDeviceSetting.DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Felicaかどうかを返す
        ''' </summary>
        Public Function IsFelica() As Boolean
            ' Guard order: the method must be card authentication, CardAuthSetting must exist and
            ' CardType must be non-empty before the exact, case-sensitive match. With method
            ' "CardAuth" and CardType "felica" the result is False.
            If Not Me.IsCard Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CAuthDeviceSetting.CardType_Felica.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function
        ''' <summary>
        ''' Mifareかどうかを返す
        ''' </summary>
        Public Function IsMifare() As Boolean
            ' Same guard chain as IsFelica, matching "Mifare".
            If Not Me.IsCard Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CAuthDeviceSetting.CardType_Mifare.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function
        ''' <summary>
        ''' Hidかどうかを返す
        ''' </summary>
        Public Function IsHid() As Boolean
            ' Same guard chain as IsFelica, matching "Hid". AuthDataType asks
            ' CardAuthSetting.IsHid rather than this method.
            If Not Me.IsCard Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CAuthDeviceSetting.CardType_Hid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function
        ''' <summary>
        ''' Mifare_Pidかどうかを返す
        ''' </summary>
        Public Function IsMifarePid() As Boolean
            ' Same guard chain as IsFelica, matching "MifarePid".
            If Not Me.IsCard Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CAuthDeviceSetting.CardType_MifarePid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function
        ''' <summary>
        ''' Legic_Pidかどうかを返す
        ''' </summary>
        Public Function IsLegicPid() As Boolean
            ' Same guard chain as IsFelica, matching "LegicPid".
            If Not Me.IsCard Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CAuthDeviceSetting.CardType_LegicPid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function
        ''' <summary>
        ''' Ssfcかどうかを返す
        ''' </summary>
        Public Function IsSsfc() As Boolean
            ' Same guard chain as IsFelica, matching "Ssfc".
            If Not Me.IsCard Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CAuthDeviceSetting.CardType_Ssfc.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' FcfGeneralかどうかを返す
        ''' </summary>
        Public Function IsFcfGeneral() As Boolean
            ' Same guard chain as IsFelica, matching "FcfGeneral".
            If Not Me.IsCard Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CAuthDeviceSetting.CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function
        ''' <summary>
        ''' FcfCampusかどうかを返す
        ''' </summary>
        Public Function IsFcfCampus() As Boolean
            ' Same guard chain as IsFelica, matching "FcfCampus".
            If Not Me.IsCard Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CAuthDeviceSetting.CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Hid iClassかどうかを返す
        ''' </summary>
        Public Function IsHidIClass() As Boolean
            ' Here the Nothing check runs before IsCard, the reverse of the other card predicates.
            ' Either order returns False for the same inputs, and only "HidIClass" matches.
            If Me.CardAuthSetting Is Nothing Then Return False
            If Not Me.IsCard Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CAuthDeviceSetting.CardType_HidIClass.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' カード認証かどうかを返す
        ''' </summary>
        Public Function IsCard() As Boolean
            ' Mirrors IsBiometric, but for "CardAuth". Every card predicate and both AuthDataType
            ' properties depend on it.
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then
                Return False
            ElseIf CAuthDeviceSetting.DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' カード認証がデバイス認証であるか
        ''' </summary>
        Public Function IsCardAuth() As Boolean
            ' Select Case uses VB string comparison, which follows the Option Compare setting,
            ' while IsCard uses ordinal String.Equals. Nothing matches no Case and returns False.
            Select Case Me.DeviceAuthMethod
                Case DeviceAuthMethod_CardAuth
                    Return True
            End Select

            Return False
        End Function
    End Class
End Namespace
