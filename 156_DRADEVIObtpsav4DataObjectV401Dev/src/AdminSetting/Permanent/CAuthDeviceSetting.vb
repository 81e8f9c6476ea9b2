' Records whether a device authenticates users by card, by biometrics or not at all, along with
' the nested card and biometric settings and a print-job store switch, mapped to XML under the
' type name AuthDevice. IsCard and IsBiometric match the DeviceAuthMethod string against the
' DeviceAuthMethod_ constants. Each card-type check first requires IsCard, then matches
' CardAuthSetting.CardType against one CardType_ constant. AuthDataType runs the biometric check
' and all eight card checks of this class to produce one AuthDataTypeEnum value. Copy and Equals
' walk the four stored values and hand the nested settings to their own Copy and Equals.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent


    ''' <summary>
    ''' 双書－簡易認証設定の永続オプション設定
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="AuthDevice")> _
    Public Class CAuthDeviceSetting

        '****************************************************
        '定数定義
        '****************************************************

        ''' <summary>機器の認証方式(認証デバイス)(カード認証)</summary>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"

        ''' <summary>機器の認証方式(認証デバイス)(生態認証)</summary>
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"

        ''' <summary>機器の認証方式(認証デバイス)(未設定)</summary>
        Public Const DeviceAuthMethod_None As String = "None"

        ''' <summary>カード種別 Felica</summary>
        Public Const CardType_Felica As String = "Felica"

        ''' <summary>カード種別 Mifare</summary>
        Public Const CardType_Mifare As String = "Mifare"

        ''' <summary>ID認証 HID</summary>
        Public Const CardType_Hid As String = "Hid"

        ''' <summary>ID認証 パーソナルカード機能 Mifare</summary>
        Public Const CardType_MifarePid As String = "MifarePid"

        ''' <summary>ID認証 パーソナルカード機能 Legic</summary>
        Public Const CardType_LegicPid As String = "LegicPid"

        ''' <summary>簡易認証-SSFC</summary>
        Public Const CardType_Ssfc As String = "Ssfc"

        ''' <summary>簡易認証-FCF一般者</summary>
        Public Const CardType_FcfGeneral As String = "FcfGeneral"

        ''' <summary>簡易認証-FCFキャンパス</summary>
        Public Const CardType_FcfCampus As String = "FcfCampus"

        '****************************************************
        '属性プロパティ定義
        '****************************************************
        ''' <summary>機器の認証方式</summary>
        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal Value As String)
                ' No validation: any text, Nothing included, is kept as given. Text that is not
                ' exactly a DeviceAuthMethod_ constant leaves IsCard and IsBiometric False, and
                ' AuthDataType then returns None.
                myDeviceAuthMethod = Value
            End Set
        End Property

        ''' <summary>カード認証設定</summary>
        Public Property CardAuthSetting() As Parameter.CCardAuthSetting
            Get
                Return myCardAuthSetting
            End Get
            Set(ByVal Value As Parameter.CCardAuthSetting)
                ' The setter accepts Nothing. The card checks tolerate that and return False, but
                ' Copy and Equals call members on this object without a guard.
                myCardAuthSetting = Value
            End Set
        End Property

        ''' <summary>生態認証設定</summary>
        Public Property BiometricAuthSetting() As Parameter.CBiometricAuthSetting
            Get
                Return myBiometricAuthSetting
            End Get
            Set(ByVal Value As Parameter.CBiometricAuthSetting)
                ' May be set to Nothing, but Copy and Equals then have no object to call Copy or
                ' Equals on.
                myBiometricAuthSetting = Value
            End Set
        End Property

        ''' <summary>プリントジョブの形式でジョブストア</summary>
        Public Property PrinterJobStoreMode() As String
            Get
                Return myPrinterJobStoreMode
            End Get
            Set(ByVal Value As String)
                ' This raw text is what gets serialized. Only the exact text "On" counts as
                ' enabled in IsPrinterJobStoreMode, so "Off", an empty string or any other value
                ' reads as disabled.
                myPrinterJobStoreMode = Value
            End Set
        End Property

        '****************************************************
        'メンバー変数定義
        '****************************************************

        Private myDeviceAuthMethod As String = ""                           '機器の認証方式
        ''' <summary>
        ''' The nested settings are created at construction, so a new instance has objects for Copy
        ''' and Equals. This also holds for one the XML serializer builds through the parameterless
        ''' constructor, where a default survives when the XML omits that element. DeviceAuthMethod
        ''' starts empty, so a new instance reports AuthDataType None.
        ''' </summary>
        Private myCardAuthSetting As New Parameter.CCardAuthSetting            'カード認証設定
        Private myBiometricAuthSetting As New Parameter.CBiometricAuthSetting  '生態認証設定
        ''' <summary>
        ''' Starts as "On", so IsPrinterJobStoreMode is True on a new instance.
        ''' </summary>
        Private myPrinterJobStoreMode As String = "On"                      'プリントジョブの形式でストア

        '****************************************************
        'メソッド定義
        '****************************************************

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthDeviceSetting
            ' Fills a new instance with the four stored values. Strings are immutable, so their
            ' references are assigned directly. The nested settings go through their own Copy
            ' methods rather than being assigned by reference.
            Dim th As New CAuthDeviceSetting
            With th
                .DeviceAuthMethod = DeviceAuthMethod
                .CardAuthSetting = CardAuthSetting.Copy
                .BiometricAuthSetting = BiometricAuthSetting.Copy
                .PrinterJobStoreMode = PrinterJobStoreMode
            End With
            Return th
        End Function

        ''' <summary>
        ''' 一致比較 
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致(True)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
            ' Checks the four values in a fixed order and stops with False at the first
            ' difference. The strings are compared with String.Equals, which is ordinal and
            ' case-sensitive. objInfo, and this object's DeviceAuthMethod and PrinterJobStoreMode,
            ' must not be Nothing, since members are called on them directly.
            With objInfo
                If DeviceAuthMethod.Equals(.DeviceAuthMethod) = False Then Return False
                ' The nested settings are judged by their own Equals methods.
                If CardAuthSetting.Equals(.CardAuthSetting) = False Then Return False
                If BiometricAuthSetting.Equals(.BiometricAuthSetting) = False Then Return False
                If PrinterJobStoreMode.Equals(.PrinterJobStoreMode) = False Then Return False
            End With
            Return True
        End Function

#Region " プロパティ(PrinterJobStoreMode) "

        '****************************************************
        'プリントジョブの形式でストア関連プロパティ定義
        '****************************************************

        '>>>2008/02/06 ADD START: Mantisbug ID#0000359
        ''' <summary>プリントジョブの形式でジョブストア(フラグ形式)</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get
                ' XmlIgnore keeps this Boolean view out of the XML, leaving PrinterJobStoreMode as
                ' the stored form. The getter returns True only for the text "On". A Nothing value
                ' compares as an empty string under VB's = operator and reads as False.
                If myPrinterJobStoreMode = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Only "On" or "Off" is ever written here, so the value reads back as assigned.
                ' For example, True stores "On" and the getter returns True.
                If Value = False Then
                    myPrinterJobStoreMode = "Off"
                Else
                    myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property
        '<<<2008/02/06 ADD E N D: Mantisbug ID#0000359

#End Region

        ''' <summary>認証データ 種別</summary>
        Public Enum AuthDataTypeEnum As Integer
            ''' <summary>
            ''' AuthDataType returns exactly one of these Integer-backed members. None (9) is the
            ''' fallback, and the three simple-authentication kinds take 6 to 8.
            ''' </summary>
            Biometric = 0   '生態認証(静脈認証、指紋認証)
            Felica = 1      'Felicaカード
            Mifare = 2      'Mifareカード
            Hid = 3         'Hidカード
            MifarePid = 4   'パーソナルカード機能 Mifareカード
            LegicPid = 5    'パーソナルカード機能 Legicカード

            'add start -------------------------------------------------------------------------- 2011/10/06
            Ssfc = 6            '簡易認証-SSFC
            FcfGeneral = 7      '簡易認証-FCF一般
            FcfCampus = 8       '簡易認証-FCFキャンパス
            'add end ---------------------------------------------------------------------------- 2011/10/06

            None = 9        '設定なし
        End Enum

        ''' <summary>
        ''' 認証データ 種別
        ''' </summary>
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                ' Tries the checks in a fixed order and returns the first that holds. IsBiometric
                ' and IsCard need different DeviceAuthMethod values, and each card check needs a
                ' different exact CardType, so at most one check can be True and the order does
                ' not change the result. For example, "CardAuth" with CardType "Hid" fails the
                ' first three checks and returns Hid (3).
                If Me.IsBiometric() = True Then
                    Return AuthDataTypeEnum.Biometric
                ElseIf Me.IsFelica = True Then
                    Return AuthDataTypeEnum.Felica
                ElseIf Me.IsMifare = True Then
                    Return AuthDataTypeEnum.Mifare
                ElseIf Me.IsHid = True Then
                    Return AuthDataTypeEnum.Hid
                ElseIf Me.IsMifarePid = True Then
                    Return AuthDataTypeEnum.MifarePid
                ElseIf Me.IsLegicPid = True Then
                    Return AuthDataTypeEnum.LegicPid

                    'add start -------------------------------------------------------------------------- 2011/10/06
                ElseIf Me.IsSsfc = True Then
                    Return AuthDataTypeEnum.Ssfc
                ElseIf Me.IsFcfGeneral = True Then
                    Return AuthDataTypeEnum.FcfGeneral
                ElseIf Me.IsFcfCampus = True Then
                    Return AuthDataTypeEnum.FcfCampus
                    'add end ---------------------------------------------------------------------------- 2011/10/06

                Else
                    ' Reached for an empty, unknown or "None" DeviceAuthMethod, or for CardAuth
                    ' with a missing or unknown CardType. A new instance lands here because its
                    ' DeviceAuthMethod starts empty.
                    Return AuthDataTypeEnum.None
                End If
            End Get
        End Property

        ''' <summary>
        ''' 機器の認証方式が生態認証かの判定
        ''' </summary>
        ''' <returns>生態認証であればTrue</returns>
        ''' <remarks></remarks>
        Public Function IsBiometric() As Boolean
            ' Nothing or an empty string gives False. Otherwise only an exact ordinal match with
            ' "BiometricAuth" gives True, so any other spelling or casing gives False.
            If Me.DeviceAuthMethod Is Nothing OrElse Me.DeviceAuthMethod.Equals("") = True Then Return False
            If CAuthDeviceSetting.DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod) = True Then Return True
            Return False
        End Function

        ''' <summary>
        ''' カードがFelicaかの判定
        ''' </summary>
        ''' <returns>Felicaであれば<c>True</c></returns>
        ''' <remarks></remarks>
        Public Function IsFelica() As Boolean

            ' The card type is considered only while DeviceAuthMethod is CardAuth. With
            ' "BiometricAuth" this returns False whatever CardType holds.
            If Me.IsCard = False Then Return False

            ' CardAuthSetting can be set to Nothing through its property. That case reads as "not
            ' Felica" instead of throwing.
            If Me.CardAuthSetting Is Nothing Then Return False
            ' A missing or empty CardType means no card type is chosen. The comparison below is
            ' ordinal and case-sensitive, so only the exact text "Felica" matches.
            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") = True Then Return False

            If CAuthDeviceSetting.CardType_Felica.Equals(Me.CardAuthSetting.CardType) = True Then Return True

            Return False

        End Function

        ''' <summary>
        ''' カードがMifareかの判定
        ''' </summary>
        ''' <returns>Mifareであれば<c>True</c></returns>
        ''' <remarks></remarks>
        Public Function IsMifare() As Boolean

            ' Same gate and guards as IsFelica, with an exact match on "Mifare". "MifarePid" is a
            ' separate value and gives False here.
            If Me.IsCard = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") = True Then Return False

            If CAuthDeviceSetting.CardType_Mifare.Equals(Me.CardAuthSetting.CardType) = True Then Return True

            Return False

        End Function

        ''' <summary>
        ''' カードがHid機能かの判定
        ''' </summary>
        ''' <returns>Hidであれば<c>True</c></returns>
        ''' <remarks></remarks>
        Public Function IsHid() As Boolean

            ' Same sequence as IsFelica. True only for DeviceAuthMethod CardAuth together with
            ' CardType exactly "Hid".
            If Me.IsCard = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") = True Then Return False

            If CAuthDeviceSetting.CardType_Hid.Equals(Me.CardAuthSetting.CardType) = True Then Return True

            Return False

        End Function

        ''' <summary>
        ''' カードがパーソナルカード機能のMifareかの判定
        ''' </summary>
        ''' <returns>パーソナルカード機能のMifareであれば<c>True</c></returns>
        ''' <remarks></remarks>
        Public Function IsMifarePid() As Boolean

            ' Same sequence as IsFelica, matching only "MifarePid". Plain "Mifare" gives False.
            If Me.IsCard = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") = True Then Return False

            If CAuthDeviceSetting.CardType_MifarePid.Equals(Me.CardAuthSetting.CardType) = True Then Return True

            Return False

        End Function

        ''' <summary>
        ''' カードがパーソナルカード機能のLegicかの判定
        ''' </summary>
        ''' <returns>パーソナルカード機能のLegicであれば<c>True</c></returns>
        ''' <remarks></remarks>
        Public Function IsLegicPid() As Boolean

            ' Same sequence as IsFelica, matching only "LegicPid".
            If Me.IsCard = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") = True Then Return False

            If CAuthDeviceSetting.CardType_LegicPid.Equals(Me.CardAuthSetting.CardType) = True Then Return True

            Return False

        End Function

        'add start -------------------------------------------------------------------------- 2011/10/06
        ''' <summary>
        ''' カードがSSFCかの判定
        ''' </summary>
        ''' <returns>SSFCであれば<c>True</c></returns>
        ''' <remarks></remarks>
        Public Function IsSsfc() As Boolean

            ' Same sequence as IsFelica, matching only "Ssfc".
            If Me.IsCard = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") = True Then Return False

            If CAuthDeviceSetting.CardType_Ssfc.Equals(Me.CardAuthSetting.CardType) = True Then Return True

            Return False

        End Function

        ''' <summary>
        ''' カードがFCF一般かの判定
        ''' </summary>
        ''' <returns>FCF一般であれば<c>True</c></returns>
        ''' <remarks></remarks>
        Public Function IsFcfGeneral() As Boolean

            ' Same sequence as IsFelica, matching only "FcfGeneral".
            If Me.IsCard = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") = True Then Return False

            If CAuthDeviceSetting.CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType) = True Then Return True

            Return False

        End Function

        ''' <summary>
        ''' カードがFCFキャンパスかの判定
        ''' </summary>
        ''' <returns>FCFキャンパスであれば<c>True</c></returns>
        ''' <remarks></remarks>
        Public Function IsFcfCampus() As Boolean

            ' Same sequence as IsFelica, matching only "FcfCampus".
            If Me.IsCard = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") = True Then Return False

            If CAuthDeviceSetting.CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType) = True Then Return True

            Return False

        End Function
        'add end ---------------------------------------------------------------------------- 2011/10/06

        ''' <summary>
        ''' 機器の認証方式がカード認証かの判定
        ''' </summary>
        ''' <returns>カード認証であればTrue</returns>
        ''' <remarks></remarks>
        Public Function IsCard() As Boolean
            ' Mirrors IsBiometric for the CardAuth constant: Nothing or an empty string gives
            ' False, and only an exact ordinal match gives True. All eight card-type checks begin
            ' by calling this.
            If Me.DeviceAuthMethod Is Nothing OrElse Me.DeviceAuthMethod.Equals("") = True Then Return False
            If CAuthDeviceSetting.DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod) = True Then Return True
            Return False
        End Function

        ''' <summary>
        ''' 認証方式がカード認証かの判定
        ''' </summary>
        ''' <returns>カード認証であればTrue</returns>
        ''' <remarks></remarks>
        Public Function IsCardAuth() As Boolean
            ' Reaches the same answer as IsCard in a different way. Select Case compares strings
            ' under the Option Compare setting rather than by String.Equals, and it treats Nothing
            ' as an empty string, so Nothing falls to Case Else.
            Select Case Me.DeviceAuthMethod
                Case CAuthDeviceSetting.DeviceAuthMethod_CardAuth
                    Return True
                Case Else
                    Return False
            End Select
        End Function

    End Class


End Namespace
