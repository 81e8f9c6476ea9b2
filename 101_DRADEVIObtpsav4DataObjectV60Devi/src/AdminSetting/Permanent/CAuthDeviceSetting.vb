' Holds the device authentication settings: the chosen method (card, biometric or none) as text,
' nested card and biometric settings, a job-store flag kept as "On"/"Off" text, and the name of
' the device the settings were loaded from. The Is functions turn that text into yes/no answers,
' and every card check here first requires card authentication to be selected. AuthDataType and
' AuthDataCardType2 chain those checks into one enum value. Copy and Equals handle the nested
' settings through their own Copy and Equals methods. XmlType gives the class the XML type name
' AuthDevice, and the Boolean view carries XmlIgnore so only the underlying text is serialized.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 認証デバイス設定値を保持する。
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("AuthDevice")>
    Public Class CAuthDeviceSetting

#Region "定数"
        ''**********************************************************************
        '' DeviceAuthMethod : device auth method
        ''**********************************************************************
        ''' <summary>
        ''' デバイス認証方式 カードかバイオか
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        ''' <summary>
        ''' デバイス認証方式 カードかバイオか
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
        ''' <summary>
        ''' なしの場合
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DeviceAuthMethod_None As String = "None"

        ''' <summary>
        ''' カードタイプ Felica Card
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_Felica As String = "Felica"
        ''' <summary>
        ''' カードタイプ Mifare Card
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_Mifare As String = "Mifare"
        ''' <summary>
        ''' カードタイプ Hid Card
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_Hid As String = "Hid"
        ''' <summary>
        ''' カードタイプ Mifare Pid Card
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_MifarePid As String = "MifarePid"
        ''' <summary>
        ''' カードタイプ Legic Pid Card
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_LegicPid As String = "LegicPid"
        ''' <summary>
        ''' カードタイプ Ssfc Card
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_Ssfc As String = "Ssfc"
        ''' <summary>
        ''' カードタイプ FcfGeneral
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_FcfGeneral As String = "FcfGeneral"
        ''' <summary>
        ''' カードタイプ FcfCampus
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_FcfCampus As String = "FcfCampus"
        ''' <summary>
        ''' カードタイプ HID iClass 
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_HidIClass As String = "HidIClass"
        ''' <summary>
        ''' カードタイプ Multiple
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_Multiple As String = "Multiple"

        ''' <summary>
        ''' Extra card type format
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"

        ''' <summary>
        ''' Extra card type MIN
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_ExtraCardType_MIN As Integer = 100

        ''' <summary>
        ''' Extra card type MAX
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_ExtraCardType_MAX As Integer = 255

        ''' <summary>
        ''' カードタイプ TouchCardCac
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_TouchCardCac As String = "TouchCardCac"
        ''' <summary>
        ''' カードタイプ TouchCardPiv
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardType_TouchCardPiv As String = "TouchCardPiv"

        ''' <summary>
        ''' AuthDataTypeBiometric(GUI表示用 内部処理では使わない)
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum AuthDataTypeEnum
            ''' <summary>
            ''' Members take implicit values in declaration order starting at 0, so Biometric is 0,
            ''' None is 3 and ExtraCardType is 16. Inserting a member changes the integer value of
            ''' every later one.
            ''' </summary>
            Biometric
            Felica
            Mifare
            ''' <summary>
            ''' None is 3, not 0, so a zero-initialized variable of this enum reads as Biometric
            ''' rather than None.
            ''' </summary>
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
            ''' FelicaPrivate, TouchCardCac, TouchCardPiv, Android and ExtraCardType have no Is
            ''' function in this class, so AuthDataType asks CardAuthSetting for them directly.
            ''' </summary>
            FelicaPrivate
            TouchCardCac
            TouchCardPiv
            Android
            ExtraCardType
        End Enum
#End Region

#Region "Param"
        ''' <summary>
        ''' デバイス認証方式(カードorバイオ) CardAuth BiometricAuth
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceAuthMethod As String

        ''' <summary>
        ''' CardAuthSetting
        ''' </summary>
        ''' <remarks></remarks>
        Private myCardAuthSetting As CCardAuthSetting

        ''' <summary>
        ''' BiometricAuthSetting
        ''' </summary>
        ''' <remarks></remarks>
        Private myBiometricAuthSetting As CBiometricAuthSetting

        ''' <summary>
        ''' プリンタ保留印刷使用設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrinterJobStoreMode As String

        ''' <summary>
        ''' 読込元認証デバイス名
        ''' </summary>
        ''' <remarks></remarks>
        Private myLoadAuthDeviceName As String

        ''' <summary>
        ''' デバイス認証方式(カードorバイオ) CardAuth BiometricAuth
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal Value As String)
                ' Stored as given. IsCard, IsBiometric and IsCardAuth compare it against the
                ' DeviceAuthMethod constants, so text in another case, such as "cardauth", selects
                ' neither card nor biometric.
                myDeviceAuthMethod = Value
            End Set
        End Property

        ''' <summary>
        ''' CardAuthSetting
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CardAuthSetting() As CCardAuthSetting
            Get
                Return myCardAuthSetting
            End Get
            Set(ByVal Value As CCardAuthSetting)
                ' The card checks in this class tolerate Nothing here. AuthDataType,
                ' AuthDataCardType2, Copy and Equals call members of this object directly, so they
                ' require a non-null value.
                myCardAuthSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' BiometricAuthSetting
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BiometricAuthSetting() As CBiometricAuthSetting
            Get
                Return myBiometricAuthSetting
            End Get
            Set(ByVal Value As CBiometricAuthSetting)
                ' Copy and Equals call methods on this object, so it must not be set to Nothing.
                myBiometricAuthSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' プリンタ保留印刷使用設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrinterJobStoreMode() As String
            Get
                Return myPrinterJobStoreMode
            End Get
            Set(ByVal Value As String)
                ' Stored as given. IsPrinterJobStoreMode reads True only for the text "On".
                myPrinterJobStoreMode = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証デバイス名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LoadAuthDeviceName() As String
            Get
                Return myLoadAuthDeviceName
            End Get
            Set(ByVal value As String)
                myLoadAuthDeviceName = value
            End Set
        End Property

#End Region

        Public Sub New()
            MyBase.New()
            ' An empty method makes IsCard and IsBiometric both return False. Every card check in
            ' this class then returns False, and AuthDataCardType2 returns None, until a method is
            ' set.
            myDeviceAuthMethod = ""
            myCardAuthSetting = New CCardAuthSetting
            myBiometricAuthSetting = New CBiometricAuthSetting
            ' Job-store mode defaults to "On", so IsPrinterJobStoreMode reads True on a new
            ' object.
            myPrinterJobStoreMode = "On"
            myLoadAuthDeviceName = ""
        End Sub

        Public Function Copy() As CAuthDeviceSetting
            Dim objInfo As New CAuthDeviceSetting

            With objInfo

                .DeviceAuthMethod = Me.DeviceAuthMethod
                ' Nested settings are copied through their own Copy methods. The strings are
                ' assigned directly, which is harmless because .NET strings are immutable.
                .CardAuthSetting = Me.CardAuthSetting.Copy()
                .BiometricAuthSetting = Me.BiometricAuthSetting.Copy()
                .PrinterJobStoreMode = Me.PrinterJobStoreMode
                .LoadAuthDeviceName = Me.LoadAuthDeviceName

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Each compared member
        ''' must be non-null, which the constructor ensures for new objects. Strings compare
        ''' ordinally and case-sensitively.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
            With objInfo
                ' Members are checked in declaration order, and the first mismatch ends the
                ' comparison.
                If Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) = False Then
                    Return False
                End If
                If Me.CardAuthSetting.Equals(.CardAuthSetting) = False Then
                    Return False
                End If
                If Me.BiometricAuthSetting.Equals(.BiometricAuthSetting) = False Then
                    Return False
                End If
                If Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) = False Then
                    Return False
                End If
                ' Unlike the checks above, this uses the shared String.Equals, which accepts
                ' Nothing on either side: Nothing equals Nothing but not the empty string.
                If String.Equals(Me.LoadAuthDeviceName, .LoadAuthDeviceName) = False Then
                    Return False
                End If
                Return True
            End With
        End Function

        ''' <summary>
        ''' プリンタ保留印刷使用設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get
                ' The VB = operator follows the project's Option Compare setting and treats
                ' Nothing as empty text. Under binary comparison only the exact text "On" gives
                ' True, while Nothing, "" or "Off" give False.
                If Me.myPrinterJobStoreMode = "On" Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only "On" or "Off", so any other text in the field is replaced
                ' once a Boolean is assigned.
                If Value = False Then
                    Me.myPrinterJobStoreMode = "Off"
                Else
                    Me.myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property

        '*****************************************************************
        ' メソッド
        '*****************************************************************
        ''' <summary>
        ''' 認証データタイプ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>UI表示上の設定値</remarks>
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                ' The checks run in a fixed priority order, and the first true one wins. Biometric
                ' is tested first, so DeviceAuthMethod "BiometricAuth" reports Biometric whatever
                ' CardType holds. Example: DeviceAuthMethod "CardAuth" with CardType "Mifare"
                ' fails IsBiometric and IsFelica, then returns Mifare at the third test.
                If Me.IsBiometric = True Then
                    Return AuthDataTypeEnum.Biometric

                ElseIf Me.IsFelica = True Then
                    Return AuthDataTypeEnum.Felica

                ElseIf Me.IsMifare = True Then
                    Return AuthDataTypeEnum.Mifare

                ElseIf Me.CardAuthSetting.IsHid = True Then
                    Return AuthDataTypeEnum.Hid

                ElseIf Me.CardAuthSetting.IsMifarePid = True Then
                    Return AuthDataTypeEnum.MifarePid

                ElseIf Me.CardAuthSetting.IsLegicPid = True Then
                    Return AuthDataTypeEnum.LegicPid

                ElseIf Me.CardAuthSetting.IsSsfc = True Then
                    Return AuthDataTypeEnum.Ssfc

                ElseIf Me.CardAuthSetting.IsFcfGeneral = True Then
                    Return AuthDataTypeEnum.FcfGeneral

                ElseIf Me.CardAuthSetting.IsFcfCampus = True Then
                    Return AuthDataTypeEnum.FcfCampus

                ElseIf Me.IsHidIClass = True Then
                    ' HidIClass and Multiple go back to this class's own checks, which require
                    ' DeviceAuthMethod to be "CardAuth".
                    Return AuthDataTypeEnum.HidIClass

                ElseIf Me.IsMultiple = True Then
                    Return AuthDataTypeEnum.Multiple

                ElseIf Me.CardAuthSetting.IsAndroid = True Then
                    ' The remaining kinds have no check in this class and come only from
                    ' CardAuthSetting.
                    Return AuthDataTypeEnum.Android

                ElseIf Me.CardAuthSetting.IsFelicaPrivate = True Then
                    Return AuthDataTypeEnum.FelicaPrivate

                ElseIf Me.CardAuthSetting.IsTouchCardCac = True Then
                    Return AuthDataTypeEnum.TouchCardCac

                ElseIf Me.CardAuthSetting.IsTouchCardPiv = True Then
                    Return AuthDataTypeEnum.TouchCardPiv
                ElseIf Me.CardAuthSetting.IsExtraCardType() Then
                    Return AuthDataTypeEnum.ExtraCardType
                Else
                    ' Reached when no check above is true, for example when DeviceAuthMethod is
                    ' empty and none of CardAuthSetting's checks report true.
                    Return AuthDataTypeEnum.None
                End If
            End Get
        End Property

        ''' <summary>
        ''' 認証データタイプ(CaedType2)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
            Get
                ' A second card type is reported only when card authentication is selected and
                ' CardAuthSetting.CanUseCardType2 is true. The thirteen card kinds below are then
                ' tested in order through CardAuthSetting's checks whose names end in 2.
                If Me.IsCard Then
                    ' When CanUseCardType2 is false, or none of the checks below is true, control
                    ' leaves both If blocks and the property returns None even though card
                    ' authentication is selected.
                    If Me.CardAuthSetting.CanUseCardType2 Then
                        If Me.CardAuthSetting.IsFelica2 Then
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

                        ElseIf Me.CardAuthSetting.IsMultiple2 Then
                            Return AuthDataTypeEnum.Multiple

                        ElseIf Me.CardAuthSetting.IsFelicaPrivate2 Then
                            Return AuthDataTypeEnum.FelicaPrivate

                        ElseIf Me.CardAuthSetting.IsTouchCardCac2 Then
                            Return AuthDataTypeEnum.TouchCardCac

                        ElseIf Me.CardAuthSetting.IsTouchCardPiv2 Then
                            Return AuthDataTypeEnum.TouchCardPiv
                        End If
                    End If
                ElseIf Me.IsBiometric = True Then
                    ' Biometric is reported only when card authentication is not selected. IsCard
                    ' and IsBiometric can never both be true, because they compare the same
                    ' DeviceAuthMethod with different constants.
                    Return AuthDataTypeEnum.Biometric
                End If
                ' Also the result for an empty or unrecognized DeviceAuthMethod.
                Return AuthDataTypeEnum.None
            End Get
        End Property

        ''' <summary>
        ''' バイオメトリック認証が選択されているかどうか : True 選択されている False 選択されていない
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsBiometric() As Boolean
            ' Nothing and empty text return False early. Otherwise the match is ordinal and
            ' case-sensitive, so "BiometricAuth" gives True and "biometricauth" gives False.
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then Return False

            If CAuthDeviceSetting.DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod) Then   'デバイス認証方式が"BiometricAuth"の場合
                Return True
            End If

            Return False

        End Function
        ''' <summary>
        ''' Felicaカードが選択されているかどうか : True 選択されている False 選択されていない
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsFelica() As Boolean
            ' Each card check in this class applies the same three guards in order: card
            ' authentication must be selected, CardAuthSetting must exist, and CardType must be
            ' non-empty. Only then is CardType matched exactly against the constant.
            If IsCard() = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            ' The match is ordinal and case-sensitive: CardType "Felica" gives True, while
            ' "FELICA" or "FelicaPrivate" give False.
            If CAuthDeviceSetting.CardType_Felica.Equals(Me.CardAuthSetting.CardType) Then    'Felica Card
                Return True

            End If

            Return False
        End Function

        ''' <summary>
        ''' Mifareカードが選択されているかどうか : True 選択されている False 選択されていない
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsMifare() As Boolean
            ' Same guards as IsFelica. True only for CardType exactly "Mifare", so "MifarePid"
            ' does not count here.
            If IsCard() = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CAuthDeviceSetting.CardType_Mifare.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' HIDカードが選択されているかどうか : True 選択されている False 選択されていない
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsHid() As Boolean
            ' Same guards. The exact match on "Hid" means "HidIClass" gives False here and is left
            ' to IsHidIClass. AuthDataType asks CardAuthSetting.IsHid rather than this function.
            If IsCard() = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CAuthDeviceSetting.CardType_Hid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' MifarePidカードが選択されているかどうか : True 選択されている False 選択されていない
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsMifarePid() As Boolean
            ' Same guards. True only for CardType exactly "MifarePid". AuthDataType asks
            ' CardAuthSetting.IsMifarePid rather than this function.
            If IsCard() = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CAuthDeviceSetting.CardType_MifarePid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' LegicPidカードが選択されているかどうか : True 選択されている False 選択されていない
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsLegicPid() As Boolean
            ' Same guards. True only for CardType exactly "LegicPid". AuthDataType asks
            ' CardAuthSetting.IsLegicPid rather than this function.
            If IsCard() = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CAuthDeviceSetting.CardType_LegicPid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Ssfcカードが選択されているかどうか : True 選択されている False 選択されていない
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsSsfc() As Boolean
            ' Same guards. True only for CardType exactly "Ssfc"; "ssfc" gives False.
            If IsCard() = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CAuthDeviceSetting.CardType_Ssfc.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' FcfGeneralカードが選択されているかどうか : True 選択されている False 選択されていない
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsFcfGeneral() As Boolean
            ' Same guards. True only for CardType exactly "FcfGeneral", so "FcfCampus" gives False
            ' here.
            If IsCard() = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CAuthDeviceSetting.CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' FcfCampusカードが選択されているかどうか : True 選択されている False 選択されていない
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsFcfCampus() As Boolean
            ' Same guards. True only for CardType exactly "FcfCampus". AuthDataType asks
            ' CardAuthSetting.IsFcfCampus rather than this function.
            If IsCard() = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CAuthDeviceSetting.CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Hid iClassカードが選択されているか : True 選択されている False 選択されていない
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsHidIClass() As Boolean

            ' Same guards as the other card checks. AuthDataType calls this function on this
            ' class, so a HidIClass card is reported there only while DeviceAuthMethod is
            ' "CardAuth".
            If IsCard() = False Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False

            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CAuthDeviceSetting.CardType_HidIClass.Equals(Me.CardAuthSetting.CardType) Then       'HID iClass Card
                Return True

            End If

            Return False

        End Function

        ''' <summary>
        ''' Multipleカードが選択されているかどうか : True 選択されている False 選択されていない
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsMultiple() As Boolean
            ' Same guards. True only for CardType exactly "Multiple". AuthDataType calls this
            ' function directly, just before it moves on to the Android check.
            If IsCard() = False Then Return False

            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False

            If CAuthDeviceSetting.CardType_Multiple.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' カード認証が選択されているかどうか : True 選択されている False 選択されていない
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsCard() As Boolean
            ' Every card check in this class depends on this function. Nothing and empty return
            ' False; otherwise only the exact text "CardAuth" gives True.
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then Return False

            If CAuthDeviceSetting.DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod) Then    'デバイス認証方式が"CardAuth"の場合
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' カード認証が選択されているかどうか : True 選択されている False 選択されていない
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsCardAuth() As Boolean

            ' Select Case compares with VB string rules, which follow Option Compare and treat
            ' Nothing as empty text, whereas IsCard uses String.Equals, which is always ordinal.
            ' Under Option Compare Binary the two return the same result for every input,
            ' including Nothing.
            Select Case Me.DeviceAuthMethod
                Case CAuthDeviceSetting.DeviceAuthMethod_CardAuth
                    Return True
            End Select

            Return False

        End Function

    End Class

End Namespace
