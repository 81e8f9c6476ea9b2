' Holds a device's authentication settings: the method text, nested card and biometric settings,
' and a printer-job store mode kept as "On"/"Off" text. XmlSerializer persists only these stored
' members; the Boolean and enum views are marked XmlIgnore and are worked out from the strings on
' every read. AuthDataType and AuthDataType2 turn the method and card type texts into
' AuthDataTypeEnum values through cardKind, and the IsXxx helpers compare those results, so each
' answer follows whatever the strings hold at the moment of the call. Copy and Equals cover only
' the four stored members.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

' V4機種のAdminSetting Permanentをあつかうクラス
Namespace AdminSetting.Permanent

    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
    Public Class CAuthDeviceSetting

        ''' <summary>
        ''' 認証方式を保持するプロパティ
        ''' </summary>
        Private myDeviceAuthMethod As String = ""
        ''' <summary>
        ''' Compared exactly against the DeviceAuthMethod_ constants at the end of the class; the
        ''' default empty string matches neither the card nor the biometric value, so a new object
        ''' reports NoUse.
        ''' </summary>
        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal Value As String)
                myDeviceAuthMethod = Value
            End Set
        End Property

        ''' <summary>
        ''' PSBBカード方式の設定を保持するプロパティ
        ''' </summary>
        Private myCardAuthSetting As Parameter.CCardAuthSetting = New Parameter.CCardAuthSetting()
        Public Property CardAuthSetting() As Parameter.CCardAuthSetting
            Get
                Return myCardAuthSetting
            End Get
            Set(ByVal Value As Parameter.CCardAuthSetting)
                myCardAuthSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' 生体認証の設定を保持するプロパティ
        ''' </summary>
        Private myBiometricAuthSetting As Parameter.CBiometricAuthSetting = New Parameter.CBiometricAuthSetting()
        Public Property BiometricAuthSetting() As Parameter.CBiometricAuthSetting
            Get
                Return myBiometricAuthSetting
            End Get
            Set(ByVal Value As Parameter.CBiometricAuthSetting)
                myBiometricAuthSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' プリンタジョブの格納設定をを保持するプロパティ
        ''' PSBBではクラスを新規作成する為　On/Off値のまま、Objectに持たされる
        ''' </summary>
        Private myPrinterJobStoreMode As String = "On"
        ''' <summary>
        ''' This is the serialized form of the store mode, and IsPrinterJobStoreMode reads and
        ''' writes the same field, so the two can never disagree.
        ''' </summary>
        Public Property PrinterJobStoreMode() As String
            Get
                Return myPrinterJobStoreMode
            End Get
            Set(ByVal Value As String)
                myPrinterJobStoreMode = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトのコピーを返すメソッドです
        ''' </summary>
        ''' <returns>CAuthDeviceSetting</returns>
        Public Function Copy() As CAuthDeviceSetting

            Dim v As CAuthDeviceSetting = New CAuthDeviceSetting()
            With v
                .DeviceAuthMethod = DeviceAuthMethod
                ' The nested settings come from their own Copy methods rather than sharing
                ' references with this object.
                .CardAuthSetting = CardAuthSetting.Copy()
                .BiometricAuthSetting = BiometricAuthSetting.Copy()
                .PrinterJobStoreMode = PrinterJobStoreMode
            End With
            Return v

        End Function

        ''' <summary>
        ''' オブジェクトに含まれる値をもとに等価性を調査するメソッドです
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>bool</returns>
        Public Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean

            ' objInfo must not be Nothing, and neither may any of this side's four members; the
            ' checks stop at the first mismatch.
            With objInfo
                If Not (Me.DeviceAuthMethod.Equals(.DeviceAuthMethod)) Then Return False '認証方式
                If Not (Me.CardAuthSetting.Equals(.CardAuthSetting)) Then Return False 'PSBBカード方式の設定
                If Not (Me.BiometricAuthSetting.Equals(.BiometricAuthSetting)) Then Return False '生体認証の設定
                If Not (Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode)) Then Return False 'プリンタジョブの格納設定
            End With

            Return True

        End Function

        ''' <summary>
        ''' プリンタジョブの格納設定Ｘ　InterFace用
        ''' PSBBではクラスを新規作成する為　On/Off値のまま、Objectに持たされる
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get

                ' Only the exact, case-sensitive text "On" counts as True; "on", "Off" and "" all
                ' give False.
                If myPrinterJobStoreMode = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes back only the two canonical texts, so setting True and then
                ' False leaves "Off" in the serialized property.
                If Value = False Then
                    myPrinterJobStoreMode = "Off"
                Else
                    myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property

        Function IsCardAuth() As Boolean

            ' Gives the same answer as IsCard: True only when the method text equals "CardAuth".
            Select Case DeviceAuthMethod
                Case Is = DeviceAuthMethod_CardAuth
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' The card kinds of the later data objects' AuthDataTypeEnum, then the kinds that bulk
        ''' maintenance (004) names: TypeA, IC2 (a card of another kind), error_ (no kind chosen),
        ''' and its other names of None, FcfGeneral, FcfCampus and ExtraCardType.
        ''' </summary>
        Public Enum AuthDataTypeEnum
            ''' <summary>
            ''' Members take implicit values 0 to 17 in this order (Biometric 0, Felica 1, ...,
            ''' error_ 17), so inserting a member shifts the number of every member after it.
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
            FelicaPrivate
            Android
            ExtraCardType
            TypeA
            IC2
            error_
            ''' <summary>
            ''' The last four names are aliases that share the values of None, FcfGeneral, FcfCampus
            ''' and ExtraCardType. Parsing "NoUse" therefore yields None's value, and ToString on
            ''' such a value may print either name.
            ''' </summary>
            NoUse = None
            Fcf_Gen = FcfGeneral
            Fcf_Cam = FcfCampus
            OtherIc = ExtraCardType
        End Enum

        ''' <summary>
        ''' The device's authentication kind: Biometric, the first card kind, or NoUse (neither).
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                ' Biometric is tested first. A card device returns the kind parsed from its first
                ' card type, which is error_ rather than NoUse when that type is empty. Any other
                ' method text falls through to NoUse.
                If DeviceAuthMethod = DeviceAuthMethod_BiometricAuth Then Return AuthDataTypeEnum.Biometric
                If IsCard() Then Return cardKind(CardAuthSetting.CardType)
                Return AuthDataTypeEnum.NoUse
            End Get
        End Property

        ''' <summary>The second card kind of a device that reads two (error_ where none).</summary>
        <XmlIgnore()> _
        Public ReadOnly Property AuthDataType2() As AuthDataTypeEnum
            Get
                ' Non-card devices get error_, so every IsXxx2 helper returns False for them.
                If Not IsCard() Then Return AuthDataTypeEnum.error_
                Return cardKind(CardAuthSetting.CardType2)
            End Get
        End Property

        ''' <summary>
        ''' The kind a card type text names (Felica, Mifare, ..., ExtraCardType_NNN); error_ for none.
        ''' </summary>
        Private Shared Function cardKind(ByVal cardType As String) As AuthDataTypeEnum
            If String.IsNullOrEmpty(cardType) Then Return AuthDataTypeEnum.error_
            ' The prefix is tested before parsing because a suffixed text such as
            ' "ExtraCardType_12" is not a member name and TryParse would reject it.
            If cardType.StartsWith("ExtraCardType") Then Return AuthDataTypeEnum.ExtraCardType
            Dim kind As AuthDataTypeEnum
            ' TryParse ignores case, so "felica" gives Felica. It also accepts numeric text, so
            ' "5" gives MifarePid, and even "99" succeeds and comes back as that raw value.
            If [Enum].TryParse(cardType, True, kind) Then Return kind
            Return AuthDataTypeEnum.error_
        End Function

        Public Function IsCard() As Boolean
            Return DeviceAuthMethod = DeviceAuthMethod_CardAuth
        End Function
        Public Function IsFelica() As Boolean
            ' Each call works out AuthDataType again, so on a "CardAuth" device with CardType
            ' "Mifare", IsMifare is True and IsFelica is False.
            Return AuthDataType = AuthDataTypeEnum.Felica
        End Function
        Public Function IsMifare() As Boolean
            Return AuthDataType = AuthDataTypeEnum.Mifare
        End Function
        Public Function IsMifarePid() As Boolean
            Return AuthDataType = AuthDataTypeEnum.MifarePid
        End Function
        Public Function IsLegicPid() As Boolean
            Return AuthDataType = AuthDataTypeEnum.LegicPid
        End Function
        Public Function IsFelicaPrivate() As Boolean
            Return AuthDataType = AuthDataTypeEnum.FelicaPrivate
        End Function
        Public Function IsHidIClass() As Boolean
            Return AuthDataType = AuthDataTypeEnum.HidIClass
        End Function
        Public Function IsFelica2() As Boolean
            ' These are the second-card checks: a device whose CardType2 is empty or unparseable
            ' gets error_, and all of them return False.
            Return AuthDataType2 = AuthDataTypeEnum.Felica
        End Function
        Public Function IsMifare2() As Boolean
            Return AuthDataType2 = AuthDataTypeEnum.Mifare
        End Function
        Public Function IsMifarePid2() As Boolean
            Return AuthDataType2 = AuthDataTypeEnum.MifarePid
        End Function
        Public Function IsAndroid2() As Boolean
            Return AuthDataType2 = AuthDataTypeEnum.Android
        End Function

#Region "XXXDeviceAuthMethod"
        ''' <summary>
        ''' These are the exact texts stored in DeviceAuthMethod; changing them changes which
        ''' serialized values the checks above recognise.
        ''' </summary>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
        Public Const DeviceAuthMethod_None As String = "None"
#End Region
    End Class
End Namespace
