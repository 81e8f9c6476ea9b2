' Holds the device's authentication settings as an XML-serializable object: the method in use
' (card, biometric or another string), the card and biometric sub-settings, a printer-job store
' flag and a device name to load. IsCard and IsBiometric read only the method string. The
' card-type checks first require IsCard and then match the card settings' CardType against the
' CardType constants. AuthDataType and AuthDataCardType2 fold these results into one enum value.
' Copy and Equals both walk the same five fields, and IsPrinterJobStoreMode is a Boolean view over
' the PrinterJobStoreMode string that is kept out of the XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    '------------------------------------------------------------------------------
    ''' <summary>
    ''' 認証デバイス設定情報
    ''' </summary>
    '------------------------------------------------------------------------------
    <XmlType("AuthDevice")> _
    Public Class CAuthDeviceSetting
        'パラメータエンティティクラス
        Private myDeviceAuthMethod As String = ""           '使用するデバイス認証列挙値
        ''' <summary>
        ''' Created on construction, so a fresh instance can call CardAuthSetting's members straight
        ''' away. The public setter can still replace it with Nothing. The card-type checks test for
        ''' that, but Copy and Equals dereference it without a check.
        ''' </summary>
        Private myCardAuthSetting As New CCardAuthSetting   'カード認証デバイス設定情報
        ''' <summary>
        ''' Also created on construction. Copy and Equals call its members without a Nothing check,
        ''' so it must stay non-Nothing for them.
        ''' </summary>
        Private myBiometricAuthSetting As New CBiometricAuthSetting   '指認証デバイス設定情報
        ''' <summary>
        ''' Starts as "On", so IsPrinterJobStoreMode reads True on a fresh instance until another
        ''' string is stored. Copy passes the string through unchanged.
        ''' </summary>
        Private myPrinterJobStoreMode As String = "On"  'プリンタジョブStoreモード設定
        ''' <summary>
        ''' Starts as "" rather than Nothing. Equals compares it with the shared String.Equals, so
        ''' it is the only string field here that may be Nothing on either side without an
        ''' exception.
        ''' </summary>
        Private myLoadAuthDeviceName As String = ""    'ロードする認証デバイス名

        '認証方式定数
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"           '認証方式：CardAuth
        ''' <summary>
        ''' IsBiometric matches DeviceAuthMethod against this with an ordinal, case-sensitive
        ''' Equals, so "biometricauth" does not count as biometric.
        ''' </summary>
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth" '認証方式：BiometricAuth
        ''' <summary>
        ''' No check in this class compares against "None". Such a value fails both IsCard and
        ''' IsBiometric, so AuthDataType and AuthDataCardType2 return AuthDataTypeEnum.None for it,
        ''' exactly as they do for "" or any unrecognised string.
        ''' </summary>
        Public Const DeviceAuthMethod_None As String = "None"                   '認証方式：None

        'カード種別
        Public Const CardType_Felica As String = "Felica"               '認証カード種別：Felica
        ''' <summary>
        ''' Each CardType constant is matched by one Is* method against CardAuthSetting.CardType.
        ''' The enum's FelicaPrivate has no constant here and is detected only through
        ''' CardAuthSetting's own FelicaPrivate checks.
        ''' </summary>
        Public Const CardType_Mifare As String = "Mifare"               '認証カード種別：Mifare
        Public Const CardType_Hid As String = "Hid"                     '認証カード種別：Hid
        Public Const CardType_MifarePid As String = "MifarePid"         '認証カード種別：MifarePid
        Public Const CardType_LegicPid As String = "LegicPid"           '認証カード種別：LegicPid
        Public Const CardType_Ssfc As String = "Ssfc"                   '認証カード種別：Ssfc
        Public Const CardType_FcfGeneral As String = "FcfGeneral"       '認証カード種別：FcfGeneral
        Public Const CardType_FcfCampus As String = "FcfCampus"         '認証カード種別：FcfCampus
        Public Const CardType_HidIClass As String = "HidIClass"         '認証カード種別：HidIClass

        'パラメータプロパティ
        Public Property DeviceAuthMethod() As String
            Get
                'パラメータを返す
                Return (Me.myDeviceAuthMethod)
            End Get
            Set(ByVal value As String)
                'パラメータを設定
                Me.myDeviceAuthMethod = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as a nested element. The setter stores the reference it is given, so a caller
        ''' that sets it shares that object with this instance until Copy is used.
        ''' </summary>
        Public Property CardAuthSetting() As CCardAuthSetting
            Get
                'カード認証デバイス設定情報を返す
                Return (Me.myCardAuthSetting)
            End Get
            Set(ByVal value As CCardAuthSetting)
                'カード認証デバイス設定情報を設定
                Me.myCardAuthSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Stores the reference it is given, like CardAuthSetting. No classification member reads
        ''' it: biometric detection relies only on DeviceAuthMethod.
        ''' </summary>
        Public Property BiometricAuthSetting() As CBiometricAuthSetting
            Get
                '指認証デバイス設定情報を返す
                Return (Me.myBiometricAuthSetting)
            End Get
            Set(ByVal value As CBiometricAuthSetting)
                '指認証デバイス設定情報を設定
                Me.myBiometricAuthSetting = value
            End Set
        End Property
        ''' <summary>
        ''' The serialized form of the store mode. IsPrinterJobStoreMode writes only "On" or "Off"
        ''' into the same field, but this setter accepts any string.
        ''' </summary>
        Public Property PrinterJobStoreMode() As String
            Get
                'プリンタジョブStoreモード設定を返す
                Return (Me.myPrinterJobStoreMode)
            End Get
            Set(ByVal value As String)
                'プリンタジョブStoreモード設定を設定
                Me.myPrinterJobStoreMode = value
            End Set
        End Property
        ''' <summary>
        ''' Plain pass-through. None of the classification members read it; only Copy and Equals do.
        ''' </summary>
        Public Property LoadAuthDeviceName() As String
            Get
                'ロード認証デバイス名返す
                Return (Me.myLoadAuthDeviceName)
            End Get
            Set(ByVal value As String)
                'ロード認証デバイス名を設定
                Me.myLoadAuthDeviceName = value
            End Set
        End Property

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Sub New()
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        '------------------------------------------------------------------------------
        Public Function Copy() As CAuthDeviceSetting
            'オブジェクトインスタンスを作成
            Dim objNewInfo As New CAuthDeviceSetting
            '値の設定
            With objNewInfo
                ' Strings cannot be changed in place, so assigning them directly leaves the copy
                ' independent of later assignments on this instance.
                .DeviceAuthMethod = Me.DeviceAuthMethod
                ' The nested settings are replaced by whatever their own Copy returns instead of
                ' sharing this instance's references. Both must be non-Nothing at this point.
                .CardAuthSetting = Me.CardAuthSetting.Copy()
                .BiometricAuthSetting = Me.BiometricAuthSetting.Copy()
                .PrinterJobStoreMode = Me.PrinterJobStoreMode
                .LoadAuthDeviceName = Me.LoadAuthDeviceName
            End With

            Return (objNewInfo)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの値が等しいかを返す
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:等しい False:異なる</returns>
        ''' <remarks>値の比較はディープ・コンペア</remarks>
        '------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
            ' Compares five members and stops at the first difference. objInfo must not be
            ' Nothing. A Nothing DeviceAuthMethod or PrinterJobStoreMode on this side throws,
            ' while a Nothing on objInfo's side just gives False. This is an Overloads, so
            ' Object.Equals(Object) still compares references.
            With objInfo
                '値の比較（ディープ・コンペア）
                '使用するデバイス認証列挙値
                If (Not DeviceAuthMethod.Equals(.DeviceAuthMethod)) Then
                    Return (False)
                End If
                'カード認証デバイス設定情報
                If Not (CardAuthSetting.Equals(.CardAuthSetting)) Then
                    ' Delegates to the card settings' own Equals, so what counts as equal below
                    ' this level is decided there. Me.CardAuthSetting must be non-Nothing.
                    Return (False)
                End If
                '指認証デバイス設定情報
                If Not (BiometricAuthSetting.Equals(.BiometricAuthSetting)) Then
                    Return (False)
                End If
                'プリンタジョブStoreモード設定
                If Not (PrinterJobStoreMode.Equals(.PrinterJobStoreMode)) Then
                    Return (False)
                End If
                ' The shared String.Equals treats two Nothing values as equal and Nothing versus
                ' "" as different, and it never throws.
                If Not (String.Equals(LoadAuthDeviceName, .LoadAuthDeviceName)) Then
                    Return (False)
                End If
            End With

            ' Reached only when all five comparisons matched. For example, two fresh instances get
            ' here provided their nested Equals calls also report equality.
            Return (True)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' プリンタジョブの取消/印刷実行で使用されているかどうか。
        ''' </summary>
        ''' <returns>True:使用している False:使用していない</returns>
        '------------------------------------------------------------------------------
        <XmlIgnore()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get
                '対象パラメータを返す
                If (myPrinterJobStoreMode = "On") Then
                    ' VB's = operator treats a Nothing field like "", so Nothing, "" and "Off" all
                    ' read False here without throwing. XmlIgnore keeps this Boolean out of the
                    ' XML, so the state travels only as the PrinterJobStoreMode string.
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                'パラメータを設定
                If Not (value) Then
                    ' Only the two literals "Off" and "On" are ever written from here, so setting
                    ' False and then True leaves PrinterJobStoreMode exactly "On".
                    myPrinterJobStoreMode = "Off"
                Else
                    myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 認証データの種別
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Enum AuthDataTypeEnum
            ''' <summary> 指 </summary>
            Biometric
            ''' <summary> フェリカ </summary>
            Felica
            ''' <summary> ミフェア </summary>
            Mifare
            '''<summary> HID(新) </summary>
            Hid
            '''<summary> MifarePid </summary>
            MifarePid
            '''<summary> LegicPid </summary>
            LegicPid
            '''<summary> FCFMIFARE </summary>
            Ssfc
            '''<summary> FCFSONY </summary>
            FcfGeneral
            '''<summary> FCFキヤン </summary>
            FcfCampus
            '''<summary> HID i-Class </summary>
            HidIClass
            '''<summary> FELICA PRIVATE </summary>
            FelicaPrivate
            '''<summary> 無し </summary>
            None
        End Enum

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 認証データの種別
        ''' </summary>
        '------------------------------------------------------------------------------
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                ' The first match wins, and biometric is checked before any card type.
                ' DeviceAuthMethod holds only one value, so Me.IsBiometric and the Me.Is* card
                ' checks cannot both be True. A method other than CardAuth gives None before any
                ' card type is tested. The Hid to FcfCampus and FelicaPrivate checks call
                ' CardAuthSetting's own methods, so reaching them requires CardAuthSetting not to
                ' be Nothing. The property is read-only, so XmlSerializer skips it even without
                ' XmlIgnore.
                If Me.IsBiometric Then
                    '指認証の場合
                    Return AuthDataTypeEnum.Biometric
                ElseIf Not Me.IsCard Then
                    Return AuthDataTypeEnum.None
                ElseIf Me.IsFelica Then
                    'フェリカの場合
                    Return AuthDataTypeEnum.Felica
                ElseIf Me.IsMifare Then
                    'ミフェアの場合
                    Return AuthDataTypeEnum.Mifare
                ElseIf Me.CardAuthSetting.IsHid Then
                    'HIDの場合
                    Return AuthDataTypeEnum.Hid
                ElseIf Me.CardAuthSetting.IsMifarePid Then
                    'MifarePidの場合
                    Return AuthDataTypeEnum.MifarePid
                ElseIf Me.CardAuthSetting.IsLegicPid Then
                    'LegicPidの場合
                    Return AuthDataTypeEnum.LegicPid
                ElseIf Me.CardAuthSetting.IsSsfc Then
                    'FCFMIFAREの場合
                    Return AuthDataTypeEnum.Ssfc
                ElseIf Me.CardAuthSetting.IsFcfGeneral Then
                    'FCFSONYの場合
                    Return AuthDataTypeEnum.FcfGeneral
                ElseIf Me.CardAuthSetting.IsFcfCampus Then
                    'FCFキヤンの場合
                    Return AuthDataTypeEnum.FcfCampus
                ElseIf Me.IsHidIClass Then
                    'HID i-Classの場合
                    Return AuthDataTypeEnum.HidIClass
                ElseIf Me.CardAuthSetting.IsFelicaPrivate Then
                    'FELICA PRIVATEの場合
                    Return AuthDataTypeEnum.FelicaPrivate
                Else
                    '無し
                    Return AuthDataTypeEnum.None
                End If
            End Get
        End Property

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 認証データの種別():第2カード
        ''' </summary>
        '------------------------------------------------------------------------------
        <XmlIgnore()> _
        Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
            Get
                '認証方式がカード認証の場合
                If Me.IsCard Then
                    'カード認証デバイス設定情報で使用可能な場合
                    If Me.CardAuthSetting.CanUseCardType2 Then
                        'フェリカの場合
                        If Me.CardAuthSetting.IsFelica2 Then
                            ' Once CanUseCardType2 is True, the second-card flags are tested in
                            ' this fixed order and the first True one wins. If CardAuthSetting
                            ' reported two of them, the earlier type is returned.
                            Return AuthDataTypeEnum.Felica
                        End If
                        'ミフェアの場合
                        If Me.CardAuthSetting.IsMifare2 Then
                            Return AuthDataTypeEnum.Mifare
                        End If
                        'HIDの場合
                        If Me.CardAuthSetting.IsHid2 Then
                            Return AuthDataTypeEnum.Hid
                        End If
                        'MifarePidの場合
                        If Me.CardAuthSetting.IsMifarePid2 Then
                            Return AuthDataTypeEnum.MifarePid
                        End If
                        'LegicPidの場合
                        If Me.CardAuthSetting.IsLegicPid2 Then
                            Return AuthDataTypeEnum.LegicPid
                        End If
                        'FCFMIFAREの場合
                        If Me.CardAuthSetting.IsSsfc2 Then
                            Return AuthDataTypeEnum.Ssfc
                        End If
                        'FCFSONYの場合
                        If Me.CardAuthSetting.IsFcfGeneral2 Then
                            Return AuthDataTypeEnum.FcfGeneral
                        End If
                        'FCFキヤンの場合
                        If Me.CardAuthSetting.IsFcfCampus2 Then
                            Return AuthDataTypeEnum.FcfCampus
                        End If
                        'HID i-Classの場合
                        If Me.CardAuthSetting.IsHidIClass2 Then
                            Return AuthDataTypeEnum.HidIClass
                        End If
                        'FELICA PRIVATEの場合
                        If Me.CardAuthSetting.IsFelicaPrivate2 Then
                            ' Unlike AuthDataType, every second-card check here goes through
                            ' CardAuthSetting, and FelicaPrivate is the last one tried before
                            ' falling back to None.
                            Return AuthDataTypeEnum.FelicaPrivate
                        End If
                        '無し
                        Return AuthDataTypeEnum.None
                    End If
                Else
                    '生体認証の場合
                    If Me.IsBiometric Then
                        ' A biometric method gives Biometric here too, matching AuthDataType. Card
                        ' auth with CanUseCardType2 False, and any method that is neither card nor
                        ' biometric, fall through to the final None.
                        Return AuthDataTypeEnum.Biometric
                    End If
                End If

                '無し
                Return AuthDataTypeEnum.None
            End Get
        End Property

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 生体認証かを返す
        ''' </summary>
        ''' <returns>True:生体認証 False:他の認証</returns>
        '------------------------------------------------------------------------------
        Public Function IsBiometric() As Boolean
            ' Nothing and "" are answered False before the match.
            If (Me.DeviceAuthMethod Is Nothing) OrElse ("".Equals(Me.DeviceAuthMethod)) Then
                '認証方式が未設定の場合
                Return (False)
            End If

            ' The constant is the receiver, so Equals is never called on a Nothing value. The
            ' match is ordinal and case-sensitive, so only exactly "BiometricAuth" returns True.
            If (DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod)) Then
                '指認証の場合
                Return (True)
            Else
                '指認証以外の場合
                Return (False)
            End If
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' フェリカかを返す
        ''' </summary>
        ''' <returns>True:フェリカ False:フェリカ以外</returns>
        '------------------------------------------------------------------------------
        Public Function IsFelica() As Boolean
            ' The guards run in order: not card auth, then no card settings, then a Nothing or ""
            ' CardType each return False, so the final match only runs on a real string. For
            ' example, method "BiometricAuth" with CardType "Felica" still gives False.
            If Not (Me.IsCard) Then
                'カード認証でない場合
                Return (False)
            End If

            If (Me.CardAuthSetting Is Nothing) Then
                'カード認証デバイス設定情報が存在しない場合
                Return (False)
            End If

            If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                'カード認証デバイス設定情報に、カード種別が存在しない場合
                Return (False)
            End If

            'フェリカかを返す
            If (CardType_Felica.Equals(Me.CardAuthSetting.CardType)) Then
                ' Ordinal, case-sensitive whole-string match, so "felica" or "FelicaPrivate"
                ' return False.
                Return (True)
            Else
                Return (False)
            End If
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' ミフェアかを返す
        ''' </summary>
        ''' <returns>True:ミフェア False:ミフェア以外</returns>
        '------------------------------------------------------------------------------
        Public Function IsMifare() As Boolean
            ' Same guard chain as IsFelica. AuthDataType calls this only after IsFelica has
            ' returned False for the same CardType.
            If Not (Me.IsCard) Then
                'カード認証でない場合
                Return (False)
            End If

            If (Me.CardAuthSetting Is Nothing) Then
                'カード認証デバイス設定情報が存在しない場合
                Return (False)
            End If

            If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                'カード認証デバイス設定情報に、カード種別が存在しない場合
                Return (False)
            End If

            'ミフェアかを返す
            If (CardType_Mifare.Equals(Me.CardAuthSetting.CardType)) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' HIDかを返す
        ''' </summary>
        ''' <returns>True:HID False:HID以外</returns>
        '------------------------------------------------------------------------------
        Public Function IsHid() As Boolean
            ' Same guard chain as IsFelica, then a whole-string match against "Hid". A CardType of
            ' "HidIClass" therefore gives False here and True only in IsHidIClass. AuthDataType
            ' calls CardAuthSetting.IsHid instead of this method.
            If Not (Me.IsCard) Then
                'カード認証でない場合
                Return (False)
            End If

            If (Me.CardAuthSetting Is Nothing) Then
                'カード認証デバイス設定情報が存在しない場合
                Return (False)
            End If

            If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                'カード認証デバイス設定情報に、カード種別が存在しない場合
                Return (False)
            End If

            'HIDかを返す
            If (CardType_Hid.Equals(Me.CardAuthSetting.CardType)) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' MifarePidかを返す
        ''' </summary>
        ''' <returns>True:MifarePid False:MifarePid以外</returns>
        '------------------------------------------------------------------------------
        Public Function IsMifarePid() As Boolean
            ' Same guards as IsFelica. The match is on the whole string, so "MifarePid" returns
            ' False from IsMifare and True only here, even though it begins with "Mifare".
            If Not (Me.IsCard) Then
                'カード認証でない場合
                Return (False)
            End If

            If (Me.CardAuthSetting Is Nothing) Then
                'カード認証デバイス設定情報が存在しない場合
                Return (False)
            End If

            If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                'カード認証デバイス設定情報に、カード種別が存在しない場合
                Return (False)
            End If

            'MifarePidかを返す
            If (CardType_MifarePid.Equals(Me.CardAuthSetting.CardType)) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' LegicPidかを返す
        ''' </summary>
        ''' <returns>True:LegicPid False:LegicPid以外</returns>
        '------------------------------------------------------------------------------
        Public Function IsLegicPid() As Boolean
            ' Same three guards as IsFelica, then an exact, case-sensitive match against
            ' "LegicPid".
            If Not (Me.IsCard) Then
                'カード認証でない場合
                Return (False)
            End If

            If (Me.CardAuthSetting Is Nothing) Then
                'カード認証デバイス設定情報が存在しない場合
                Return (False)
            End If

            If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                'カード認証デバイス設定情報に、カード種別が存在しない場合
                Return (False)
            End If

            'LegicPidかを返す
            If (CardType_LegicPid.Equals(Me.CardAuthSetting.CardType)) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' FCFMIFAREかを返す
        ''' </summary>
        ''' <returns>True:FCFMIFARE False:FCFMIFARE以外</returns>
        '------------------------------------------------------------------------------
        Public Function IsSsfc() As Boolean
            ' Same guard chain as IsFelica. Returns True only for the exact string "Ssfc".
            If Not (Me.IsCard) Then
                'カード認証でない場合
                Return (False)
            End If

            If (Me.CardAuthSetting Is Nothing) Then
                'カード認証デバイス設定情報が存在しない場合
                Return (False)
            End If

            If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                'カード認証デバイス設定情報に、カード種別が存在しない場合
                Return (False)
            End If

            'FCFMIFAREかを返す
            If (CardType_Ssfc.Equals(Me.CardAuthSetting.CardType)) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' FCFSONYかを返す
        ''' </summary>
        ''' <returns>True:FCFSONY False:FCFSONY以外</returns>
        '------------------------------------------------------------------------------
        Public Function IsFcfGeneral() As Boolean
            ' FcfGeneral and FcfCampus share a prefix, but each method matches the whole string,
            ' so at most one of them is True for a given CardType.
            If Not (Me.IsCard) Then
                'カード認証でない場合
                Return (False)
            End If

            If (Me.CardAuthSetting Is Nothing) Then
                'カード認証デバイス設定情報が存在しない場合
                Return (False)
            End If

            If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                'カード認証デバイス設定情報に、カード種別が存在しない場合
                Return (False)
            End If

            'FCFSONYかを返す
            If (CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType)) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' FCFキヤンかを返す
        ''' </summary>
        ''' <returns>True:FCFキヤン False:FCFキヤン以外</returns>
        '------------------------------------------------------------------------------
        Public Function IsFcfCampus() As Boolean
            ' Same guards as IsFelica, then an exact match against "FcfCampus".
            If Not (Me.IsCard) Then
                'カード認証でない場合
                Return (False)
            End If

            If (Me.CardAuthSetting Is Nothing) Then
                'カード認証デバイス設定情報が存在しない場合
                Return (False)
            End If

            If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                'カード認証デバイス設定情報に、カード種別が存在しない場合
                Return (False)
            End If

            'FCFキヤンかを返す
            If (CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType)) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' HID i-Classかを返す
        ''' </summary>
        ''' <returns>True:HID i-Class False:HID i-Class以外</returns>
        '------------------------------------------------------------------------------
        Public Function IsHidIClass() As Boolean
            ' Checks for missing card settings before IsCard, the reverse of the other card
            ' checks. Either order returns False for the same inputs, since IsCard does not touch
            ' CardAuthSetting.
            If Me.CardAuthSetting Is Nothing Then Return False
            If Not (Me.IsCard) Then
                'カード認証でない場合
                Return (False)
            End If

            If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                'カード認証デバイス設定情報に、カード種別が存在しない場合
                Return (False)
            End If

            'HID i-Classかを返す
            If (CardType_HidIClass.Equals(Me.CardAuthSetting.CardType)) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' カード認証かを返す
        ''' </summary>
        ''' <returns>True:カード認証 False:カード認証以外</returns>
        '------------------------------------------------------------------------------
        Public Function IsCard() As Boolean
            ' Every card-type check and both AuthDataType properties branch on this, so changing
            ' the accepted string changes all of them at once.
            If (Me.DeviceAuthMethod Is Nothing) OrElse ("".Equals(Me.DeviceAuthMethod)) Then
                '認証方式が未設定の場合
                Return (False)
            End If

            ' Ordinal and case-sensitive, so "cardauth" returns False.
            If (DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod)) Then
                'カード認証の場合
                Return (True)
            Else
                'カード認証以外の場合
                Return (False)
            End If
        End Function
        '--------------------------------------------------------------------------------
        ' 機能: 認証方式がカード認証かを返す
        ' 引数: なし
        ' 戻値: なし
        ' 備考: True  ：カード認証
        '       False ：カード認証以外
        '--------------------------------------------------------------------------------
        Public Function IsCardAuth() As Boolean
            Dim sKey As String = ""         ' キー設定
            'キーを設定する
            sKey = Me.DeviceAuthMethod
            'カード認証の場合
            Select Case sKey
                ' Select Case compares strings the way VB's = operator does, so a Nothing
                ' DeviceAuthMethod is compared like "" and needs no explicit check.
                Case DeviceAuthMethod_CardAuth
                    'カード認証の場合
                    Return (True)

                ' Covers "", Nothing, "BiometricAuth", "None" and any other string.
                Case Else
                    'カード認証以外の場合
                    Return False

            End Select
        End Function
    End Class
End Namespace
