' Describes how a device authenticates users: by card, by biometrics, or with "None". For card
' authentication it also records which card type is set, and it carries nested card, biometric and
' ICC settings. DeviceAuthMethod is the switch. IsCard and IsBiometric require it to be exactly
' "CardAuth" or "BiometricAuth", and each card-type helper first requires IsCard, then compares
' CardAuthSetting.CardType with a CardType_ constant. AuthDataType and AuthDataCardType2 combine
' these helpers with CardAuthSetting's own tests into one AuthDataTypeEnum for the first and
' second card slots. Copy and Equals cover the same six properties.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer uses "AuthDevice" as the XML type name in place of the class name
    ''' CAuthDeviceSetting.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="AuthDevice")>
    Public Class CAuthDeviceSetting

        ''' <summary>
        ''' 認証種別 : カード認証
        ''' </summary>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"

        ''' <summary>
        ''' 認証種別 : 生体認証
        ''' </summary>
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"

        ''' <summary>
        ''' 認証種別 : 認証なし
        ''' </summary>
        Public Const DeviceAuthMethod_None As String = "None"

        ''' <summary>
        ''' カードタイプ : Felica
        ''' </summary>
        Public Const CardType_Felica As String = "Felica"

        ''' <summary>
        ''' カードタイプ : Mifare
        ''' </summary>
        Public Const CardType_Mifare As String = "Mifare"

        ''' <summary>
        ''' カードタイプ : Hid
        ''' </summary>
        Public Const CardType_Hid As String = "Hid"

        ''' <summary>
        ''' カードタイプ : MifarePid
        ''' </summary>
        Public Const CardType_MifarePid As String = "MifarePid"

        ''' <summary>
        ''' カードタイプ : LegicPid
        ''' </summary>
        Public Const CardType_LegicPid As String = "LegicPid"

        ''' <summary>
        ''' カードタイプ:SSFC
        ''' </summary>
        Public Const CardType_Ssfc As String = "Ssfc"

        ''' <summary>
        ''' カードタイプ:FCF汎用
        ''' </summary>
        Public Const CardType_FcfGeneral As String = "FcfGeneral"

        ''' <summary>
        ''' カードタイプ:FCFキャンパス
        ''' </summary>
        Public Const CardType_FcfCampus As String = "FcfCampus"

        ''' <summary>
        ''' カードタイプ : HidIClass
        ''' </summary>
        Public Const CardType_HidIClass As String = "HidIClass"

        ''' <summary>
        ''' カードタイプ:同時認証
        ''' </summary>
        Public Const CardType_Multiple As String = "Multiple"

        ''' <summary>
        ''' カードタイプ：外部カード
        ''' </summary>
        Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"

        ''' <summary>
        ''' カードタイプ：外部カード最小番号
        ''' </summary>
        Public Const CardType_ExtraCardType_MIN As Integer = 100

        ''' <summary>
        ''' カードタイプ：外部カード最大番号
        ''' </summary>
        Public Const CardType_ExtraCardType_MAX As Integer = 255

        ''' <summary>
        ''' カードタイプ:タッチカードCAC種別
        ''' </summary>
        Public Const CardType_TouchCardCac As String = "TouchCardCac"

        ''' <summary>
        ''' カードタイプ:タッチカードPIV種別
        ''' </summary>
        Public Const CardType_TouchCardPiv As String = "TouchCardPiv"

        ''' <summary>
        ''' カードタイプ:アンドロイド非接触IC
        ''' </summary>
        Public Const CardType_Android As String = "Android"

        ''' <summary>
        ''' 微项目#16607 2013/2/26
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum AuthDataTypeEnum
            ''' <summary>
            ''' Every member has an explicit number, so inserting or reordering members does not
            ''' shift the values of existing ones. FelicaPrivate has no CardType_ constant in this
            ''' class and is detected only through CardAuthSetting's own tests.
            ''' </summary>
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
            Multiple = 11
            FelicaPrivate = 12
            TouchCardCac = 13
            TouchCardPiv = 14
            Android = 15
            ''' <summary>
            ''' One value for whatever CardAuthSetting.IsExtraCardType accepts. It is returned only
            ''' by AuthDataType, never by AuthDataCardType2.
            ''' </summary>
            ExtraCardType = 16
        End Enum

        ''' <summary>
        ''' IsCard and IsBiometric compare this against the DeviceAuthMethod_ constants ordinally
        ''' and case-sensitively, so "cardauth" counts as neither. With the empty default, every
        ''' local card helper returns False.
        ''' </summary>
        Private myDeviceAuthMethod As String = ""
        ''' <summary>
        ''' デバイス認証タイプ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal value As String)
                myDeviceAuthMethod = value
            End Set
        End Property

        ''' <summary>
        ''' Created eagerly, so the helpers and AuthDataType can read it on a new instance. The
        ''' local helpers return False when it is Nothing. The CardAuthSetting.IsXxx branches of
        ''' AuthDataType and AuthDataCardType2, and Copy and Equals, call members on it directly, so
        ''' it must be non-Nothing wherever those are reached.
        ''' </summary>
        Private myCardAuthSetting As New Parameter.CCardAuthSetting
        ''' <summary>
        ''' カード認証設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CardAuthSetting() As Parameter.CCardAuthSetting
            Get
                Return myCardAuthSetting
            End Get
            Set(ByVal value As Parameter.CCardAuthSetting)
                myCardAuthSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Copy and Equals call members on this directly, so it must not be set to Nothing.
        ''' </summary>
        Private myBiometricAuthSetting As New Parameter.CBiometricAuthSetting
        ''' <summary>
        ''' 生体認証設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BiometricAuthSetting() As Parameter.CBiometricAuthSetting
            Get
                Return myBiometricAuthSetting
            End Get
            Set(ByVal value As Parameter.CBiometricAuthSetting)
                myBiometricAuthSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "On", so IsPrinterJobStoreMode reads True on a new instance. XML
        ''' serialization stores this string, not the Boolean view.
        ''' </summary>
        Private myPrinterJobStoreMode As String = "On"
        ''' <summary>
        ''' デバイス認証プリンタジョブ設定
        ''' </summary>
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
        ''' 選択したAuthDevice名
        ''' </summary>
        Private myLoadAuthDeviceName As String = ""
        ''' <summary>
        ''' Equals compares this with the shared String.Equals. Unlike the other strings it may be
        ''' Nothing on either side, and two Nothing values count as equal.
        ''' </summary>
        Public Property LoadAuthDeviceName() As String
            Get
                Return myLoadAuthDeviceName
            End Get
            Set(ByVal value As String)
                myLoadAuthDeviceName = value
            End Set
        End Property

        ''' <summary>
        ''' Created eagerly like the other nested settings. Copy and Equals call its Copy and
        ''' Equals, so it must stay non-Nothing.
        ''' </summary>
        Private myIccAuthenticatonSetting As New Parameter.CIccAuthenticationSetting
        Public Property IccAuthenticatonSetting() As Parameter.CIccAuthenticationSetting
            Get
                Return myIccAuthenticatonSetting
            End Get
            Set(ByVal value As Parameter.CIccAuthenticationSetting)
                myIccAuthenticatonSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 自分自身をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>自分自身をコピー</remarks>
        Public Function Copy() As CAuthDeviceSetting

            Dim objInfo As New CAuthDeviceSetting

            'プロパティ設定
            objInfo.DeviceAuthMethod = Me.DeviceAuthMethod
            ' The three nested settings go through their own Copy methods, so the new instance
            ' does not hold Me's references. The strings are assigned directly because .NET
            ' strings are immutable. Each nested setting must be non-Nothing here.
            objInfo.CardAuthSetting = Me.CardAuthSetting.Copy
            objInfo.BiometricAuthSetting = Me.BiometricAuthSetting.Copy
            objInfo.PrinterJobStoreMode = Me.PrinterJobStoreMode
            objInfo.LoadAuthDeviceName = Me.LoadAuthDeviceName
            objInfo.IccAuthenticatonSetting = Me.IccAuthenticatonSetting.Copy
            Return objInfo

        End Function

        ''' <summary>
        ''' 指定されたオブジェクトの値と同値かを返す
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>true:同値である
        ''' false:同値でない</returns>
        ''' <remarks>値の同値性を判定する</remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean

            ' objInfo must not be Nothing. Every string except LoadAuthDeviceName is compared with
            ' instance Equals, so it must be non-Nothing on Me, while a Nothing on objInfo's side
            ' just gives False. String comparisons are ordinal and case-sensitive. The checks stop
            ' at the first difference.
            With objInfo

                If Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) = False Then
                    Return False
                End If

                ' Nested settings are compared by their own Equals overloads, so those classes
                ' decide what counts as equal for them.
                If Me.CardAuthSetting.Equals(.CardAuthSetting) = False Then
                    Return False
                End If

                If Me.BiometricAuthSetting.Equals(.BiometricAuthSetting) = False Then
                    Return False
                End If

                If Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) = False Then
                    Return False
                End If

                If String.Equals(Me.LoadAuthDeviceName, .LoadAuthDeviceName) = False Then
                    Return False
                End If

                If Me.IccAuthenticatonSetting.Equals(.IccAuthenticatonSetting) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' Select Case compares strings under the project's Option Compare setting, whereas IsCard
        ''' uses the ordinal String.Equals, and the two agree under Option Compare Binary. A Nothing
        ''' DeviceAuthMethod compares like "" in Select Case, so it returns False.
        ''' </summary>
        Public Function IsCardAuth() As Boolean
            Select Case DeviceAuthMethod
                Case DeviceAuthMethod_CardAuth
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 生体認証かどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsBiometric() As Boolean
            ' Nothing and "" both return False. After that, only the exact, case-sensitive text
            ' "BiometricAuth" returns True; for example, "biometricauth" gives False.
            If DeviceAuthMethod Is Nothing OrElse "".Equals(DeviceAuthMethod) Then
                Return False
            ElseIf (DeviceAuthMethod_BiometricAuth.Equals(DeviceAuthMethod)) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' FeliCaかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsFelica() As Boolean
            ' Requires card authentication first, so a CardType of "Felica" left in place under
            ' "BiometricAuth" or "None" still returns False. After that, a Nothing
            ' CardAuthSetting, a Nothing or empty CardType, or any text other than exactly
            ' "Felica" also gives False.
            If Not IsCard() Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse _
                    "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CardType_Felica.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' デバイス認証プリンタジョブ設定
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsPrinterJobStoreMode() As Boolean
            Get
                ' Only the text "On" maps to True; "Off", "" or any other value reads as False.
                ' The = operator used here follows Option Compare, so case handling depends on
                ' that setting.
                If (myPrinterJobStoreMode = "On") Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only "On" or "Off". Any other spelling read into
                ' PrinterJobStoreMode stays as it is until this setter is used.
                If Value Then
                    myPrinterJobStoreMode = "On"
                Else
                    myPrinterJobStoreMode = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' 微项目#16607 2013/2/26
        ''' デバイス認証で利用されているカードタイプの種別を取得します
        ''' ※同時認証の場合最初の種別のみを判定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                ' The first matching branch wins, so the order matters: biometric is tested before
                ' any card type, and the local FeliCa and Mifare helpers run before
                ' CardAuthSetting's own tests. For example, "CardAuth" with CardType "Mifare"
                ' fails IsBiometric and IsFelica, then returns Mifare at IsMifare. From the Hid
                ' branch on, CardAuthSetting is dereferenced directly, so it must be non-Nothing
                ' once those branches are reached.
                If IsBiometric() Then
                    Return AuthDataTypeEnum.Biometric
                ElseIf IsFelica() Then
                    Return AuthDataTypeEnum.Felica
                ElseIf IsMifare() Then
                    Return AuthDataTypeEnum.Mifare
                ElseIf (Me.CardAuthSetting.IsHid) Then
                    Return AuthDataTypeEnum.Hid
                ElseIf (Me.CardAuthSetting.IsMifarePid) Then
                    Return AuthDataTypeEnum.MifarePid
                ElseIf (Me.CardAuthSetting.IsLegicPid) Then
                    Return AuthDataTypeEnum.LegicPid
                ElseIf (Me.CardAuthSetting.IsSsfc) Then
                    Return AuthDataTypeEnum.Ssfc
                ElseIf (Me.CardAuthSetting.IsFcfGeneral) Then
                    Return AuthDataTypeEnum.FcfGeneral
                ElseIf (Me.CardAuthSetting.IsFcfCampus) Then
                    Return AuthDataTypeEnum.FcfCampus
                ElseIf (IsHidIClass()) Then
                    Return AuthDataTypeEnum.HidIClass
                ElseIf (IsMultiple()) Then
                    Return AuthDataTypeEnum.Multiple
                ElseIf (IsAndroid()) Then
                    Return AuthDataTypeEnum.Android
                ElseIf (Me.CardAuthSetting.IsFelicaPrivate) Then
                    Return AuthDataTypeEnum.FelicaPrivate
                ElseIf (Me.CardAuthSetting.IsTouchCardCac) Then
                    Return AuthDataTypeEnum.TouchCardCac
                ElseIf (Me.CardAuthSetting.IsTouchCardPiv) Then
                    Return AuthDataTypeEnum.TouchCardPiv
                ElseIf (Me.CardAuthSetting.IsExtraCardType()) Then
                    Return AuthDataTypeEnum.ExtraCardType
                Else
                    Return AuthDataTypeEnum.None
                End If
            End Get
        End Property

        ''' <summary>
        ''' カードタイプは複数登録可能なため、2件目を調べる場合に使用する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
            Get
                ' Only card authentication has a second slot. If CanUseCardType2 is False, the
                ' result is None without any type test. All second-slot tests are
                ' CardAuthSetting's members ending in 2, and there is no ExtraCardType branch.
                If IsCard() Then
                    If Me.CardAuthSetting.CanUseCardType2 = False Then
                        Return AuthDataTypeEnum.None
                    End If
                    If (Me.CardAuthSetting.IsFelica2) Then
                        Return AuthDataTypeEnum.Felica
                    ElseIf (Me.CardAuthSetting.IsMifare2) Then
                        Return AuthDataTypeEnum.Mifare
                    ElseIf (Me.CardAuthSetting.IsHid2) Then
                        Return AuthDataTypeEnum.Hid
                    ElseIf (Me.CardAuthSetting.IsMifarePid2) Then
                        Return AuthDataTypeEnum.MifarePid
                    ElseIf (Me.CardAuthSetting.IsLegicPid2) Then
                        Return AuthDataTypeEnum.LegicPid
                    ElseIf (Me.CardAuthSetting.IsSsfc2) Then
                        Return AuthDataTypeEnum.Ssfc
                    ElseIf (Me.CardAuthSetting.IsFcfGeneral2) Then
                        Return AuthDataTypeEnum.FcfGeneral
                    ElseIf (Me.CardAuthSetting.IsFcfCampus2) Then
                        Return AuthDataTypeEnum.FcfCampus
                    ElseIf (Me.CardAuthSetting.IsHidIClass2) Then
                        Return AuthDataTypeEnum.HidIClass
                    ElseIf (Me.CardAuthSetting.IsMultiple2) Then
                        Return AuthDataTypeEnum.Multiple
                    ElseIf (Me.CardAuthSetting.IsAndroid2) Then
                        Return AuthDataTypeEnum.Android
                    ElseIf (Me.CardAuthSetting.IsFelicaPrivate2) Then
                        Return AuthDataTypeEnum.FelicaPrivate
                    ElseIf (Me.CardAuthSetting.IsTouchCardCac2) Then
                        Return AuthDataTypeEnum.TouchCardCac
                    ElseIf (Me.CardAuthSetting.IsTouchCardPiv2) Then
                        Return AuthDataTypeEnum.TouchCardPiv
                    Else
                        Return AuthDataTypeEnum.None
                    End If
                ElseIf IsBiometric() Then
                    Return AuthDataTypeEnum.Biometric
                End If
                Return AuthDataTypeEnum.None
            End Get
        End Property

        ' ISSUE-NO.651 新MiniOrganizerの登録 2015/03/11 Stepping1-(B)-iv-3 START
        ''' <summary>
        ''' デバイス認証がカード認証かどうか
        ''' </summary>
        ''' <returns>True:カード認証である    False:カード認証ではない</returns>
        ''' <remarks></remarks>
        Public Function IsCard() As Boolean
            ' The shared gate for the card helpers. Nothing and "" give False, and only the exact,
            ' case-sensitive "CardAuth" gives True.
            If DeviceAuthMethod Is Nothing OrElse "".Equals(DeviceAuthMethod) Then
                Return False
            ElseIf (DeviceAuthMethod_CardAuth.Equals(DeviceAuthMethod)) Then
                Return True
            End If
            Return False
        End Function

        ' 微项目#17609 2013/6/24
        ''' <summary>
        ''' Mifareかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsMifare() As Boolean
            ' Same gate and order as IsFelica, matching exactly "Mifare". "MifarePid" is a
            ' different CardType and returns False here.
            If Not IsCard() Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse _
                    "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CardType_Mifare.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function
        ' ISSUE-NO.651 新MiniOrganizerの登録 2015/03/11 Stepping1-(B)-iv-3 END

        Public Function IsHid() As Boolean
            ' Same gate as IsFelica, matching exactly "Hid", so "HidIClass" gives False here.
            ' AuthDataType calls CardAuthSetting.IsHid rather than this method.
            If Not IsCard() Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse _
                    "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CardType_Hid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        Public Function IsMifarePid() As Boolean
            ' Same gate as IsFelica, matching exactly "MifarePid".
            If Not IsCard() Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse _
                    "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CardType_MifarePid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        Public Function IsLegicPid() As Boolean
            ' Same gate as IsFelica, matching exactly "LegicPid".
            If Not IsCard() Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse _
                    "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CardType_LegicPid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        Public Function IsSsfc() As Boolean
            ' Same gate as IsFelica, matching exactly "Ssfc". "FcfGeneral" and "FcfCampus" are
            ' separate CardType values and give False here.
            If Not IsCard() Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse _
                    "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CardType_Ssfc.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' SSFC種別がFCF汎用かどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsFcfGeneral() As Boolean
            ' Same gate as IsFelica, matching exactly "FcfGeneral".
            If Not IsCard() Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse _
                    "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' SSFC種別がFCFキャンパスかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsFcfCampus() As Boolean
            ' Same gate as IsFelica, matching exactly "FcfCampus".
            If Not IsCard() Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse _
                    "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' ICLASSかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsHidIClass() As Boolean
            ' Checks CardAuthSetting for Nothing before IsCard, the reverse of the other helpers.
            ' Both guards return False, so the result is the same either way.
            If Me.CardAuthSetting Is Nothing Then Return False
            If Not IsCard() Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse _
                    "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CardType_HidIClass.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 同時認証かどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsMultiple() As Boolean
            ' Matches only the literal CardType "Multiple". A setting with that CardType makes
            ' IsFelica, IsMifare and the other single-type helpers return False.
            If Not IsCard() Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse _
                    "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CardType_Multiple.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' アンドロイド非接触ICかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsAndroid() As Boolean
            ' Same gate as IsFelica, matching exactly "Android". AuthDataType reaches this only
            ' after its HidIClass and Multiple tests have failed.
            If Not IsCard() Then
                Return False
            ElseIf Me.CardAuthSetting Is Nothing Then
                Return False
            ElseIf Me.CardAuthSetting.CardType Is Nothing OrElse _
                    "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            ElseIf CardType_Android.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

    End Class


End Namespace
