' Holds the device authentication setting: a method string, nested card and biometric settings, a
' printer job store mode and a device name. It derives AuthDataTypeEnum values from these.
' DeviceAuthMethod is where every check starts: IsCard and IsBiometric compare it with the
' constants, and the card-type methods of this class look at CardAuthSetting.CardType only once
' IsCard is true. AuthDataType and AuthDataCardType2 run their checks in a fixed order and return
' the first match, so the order of the If blocks is the priority. Copy and Equals cover all five
' stored values and must grow with any new field.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer uses AuthDevice as this type's XML name in place of the class name, so
    ''' renaming the class leaves the XML unchanged as long as this attribute stays.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="AuthDevice")> _
    Public Class CAuthDeviceSetting

#Region "DeviceAuthMethod Const"
        ''' <summary>
        ''' These are the DeviceAuthMethod values the checks below compare against, ordinally and
        ''' case-sensitively. No method here tests DeviceAuthMethod_None, so "None", "" and Nothing
        ''' all end up as neither card nor biometric.
        ''' </summary>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
        Public Const DeviceAuthMethod_None As String = "None"

        ''' <summary>
        ''' The same values by name: the auth restore compares DeviceAuthMethod with their ToString.
        ''' </summary>
        Public Enum EnumAuthDeviceMethodName
            ''' <summary>
            ''' Member names must spell the three constants exactly, because the match relies on the
            ''' enum name text. Renaming either side breaks the match without any compile error.
            ''' </summary>
            None
            CardAuth
            BiometricAuth
        End Enum
#End Region

#Region "CardType"

        ''' <summary>
        ''' Each constant in this group is compared ordinally with CardAuthSetting.CardType by one
        ''' Is method of this class, so "felica" does not count as Felica.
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

        'v4.0.0.0
        Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"
        ''' <summary>
        ''' With the format string above, String.Format over the range 100 to 255 inclusive gives
        ''' names from "ExtraCardType_100" to "ExtraCardType_255". Nothing in this class enforces
        ''' that range.
        ''' </summary>
        Public Const CardType_ExtraCardType_MIN As Integer = 100 'ExtraCardType開始
        Public Const CardType_ExtraCardType_MAX As Integer = 255 'ExtraCardType終端
        Public Const CardType_TouchCardCac As String = "TouchCardCac"
        Public Const CardType_TouchCardPiv As String = "TouchCardPiv"

        'V4.0.0.0 Androidに統合
        Public Const CardType_Android As String = "Android" 'v3.6.0.0
#End Region

#Region "Properties"
        '	- DeviceAuthMethod				As String
        '   - CardAuthSetting				As CCardAuthSetting
        '   - BiometricAuthSetting			As CBiometricAuthSetting
        '   - PrinterJobStoreMode				As String
        '   - LoadAuthDeviceName					As String

        Private myDeviceAuthMethod As String
        ''' <summary>
        ''' Created in the constructor and replaced only through its property. AuthDataType,
        ''' AuthDataCardType2 and Copy call into it without a null check, so it must not be set to
        ''' Nothing while these are in use.
        ''' </summary>
        Private myCardAuthSetting As Parameter.CCardAuthSetting
        Private myBiometricAuthSetting As Parameter.CBiometricAuthSetting
        ''' <summary>
        ''' Stored as "On" or "Off" text; IsPrinterJobStoreMode is the Boolean view of the same
        ''' field.
        ''' </summary>
        Private myPrinterJobStoreMode As String
        Private myLoadAuthDeviceName As String

        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal Value As String)
                myDeviceAuthMethod = Value
            End Set
        End Property

        Public Property CardAuthSetting() As Parameter.CCardAuthSetting
            Get
                Return myCardAuthSetting
            End Get
            Set(ByVal Value As Parameter.CCardAuthSetting)
                myCardAuthSetting = Value
            End Set
        End Property

        Public Property BiometricAuthSetting() As Parameter.CBiometricAuthSetting
            Get
                Return myBiometricAuthSetting
            End Get
            Set(ByVal Value As Parameter.CBiometricAuthSetting)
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

        Public Property LoadAuthDeviceName() As String
            Get
                Return myLoadAuthDeviceName
            End Get
            Set(ByVal Value As String)
                myLoadAuthDeviceName = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' DeviceAuthMethod starts empty, so a new instance is neither card nor biometric.
        ''' PrinterJobStoreMode starts as "On", so IsPrinterJobStoreMode reads True by default. The
        ''' strings start non-null because Equals calls instance Equals on most of them.
        ''' </summary>
        Public Sub New()

            myDeviceAuthMethod = ""
            myCardAuthSetting = New Parameter.CCardAuthSetting
            myBiometricAuthSetting = New Parameter.CBiometricAuthSetting
            myPrinterJobStoreMode = "On"
            myLoadAuthDeviceName = ""
        End Sub
#End Region

#Region "Public Methods"
        ''' <summary>
        ''' The two nested settings come from their own Copy methods. The strings are shared, which
        ''' is enough because strings are immutable.
        ''' </summary>
        Public Function Copy() As CAuthDeviceSetting
            Dim ret As New CAuthDeviceSetting
            With ret
                .DeviceAuthMethod = Me.DeviceAuthMethod
                .CardAuthSetting = Me.CardAuthSetting.Copy
                .BiometricAuthSetting = Me.BiometricAuthSetting.Copy

                .PrinterJobStoreMode = Me.PrinterJobStoreMode
                .LoadAuthDeviceName = Me.LoadAuthDeviceName
            End With

            Return ret
        End Function

        ''' <summary>
        ''' An overload for the concrete type, not an override of Object.Equals. It stops at the
        ''' first differing field. It needs objInfo to be non-null, and on this side it also needs
        ''' DeviceAuthMethod, PrinterJobStoreMode and both nested settings to be non-null.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
            With objInfo
                If Not Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) Then Return False
                If Not Me.CardAuthSetting.Equals(.CardAuthSetting) Then Return False
                If Not Me.BiometricAuthSetting.Equals(.BiometricAuthSetting) Then Return False

                If Not Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) Then Return False
                ' Uses the shared String.Equals so that Nothing on either side is allowed. Two
                ' Nothing names compare equal, while Nothing against "" compares unequal.
                If Not String.Equals(Me.LoadAuthDeviceName, .LoadAuthDeviceName) Then Return False
            End With

            Return True
        End Function

#End Region

#Region "InnerProperty (XmlIgnore)"

        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML, so only the PrinterJobStoreMode text is
        ''' stored. Reading returns True only for exactly "On"; "Off", "", "on" and Nothing all read
        ''' as False.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get
                If Me.myPrinterJobStoreMode = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Each set stores one of the two canonical strings, so after any assignment the
                ' text field holds "On" or "Off".
                If value = False Then
                    Me.myPrinterJobStoreMode = "Off"
                Else
                    Me.myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property

#End Region

#Region "Enum"
        ''' <summary>
        ''' Members are numbered from 0 in declaration order, so Biometric is 0, None is 3 and
        ''' ExtraCardType is 16. A variable of this type that was never assigned therefore holds
        ''' Biometric, and inserting a member shifts the numbers of every member after it.
        ''' </summary>
        Enum AuthDataTypeEnum
            Biometric 'バイオメトリック
            Felica
            Mifare
            None
            'v1.5.0.0()
            Hid
            MifarePid
            'v2.0.0.0()
            LegicPid
            'v2.0.2.0()
            Ssfc
            FcfGeneral
            FcfCampus
            'v4.0.0.0
            HidIClass
            Multiple
            FelicaPrivate 'v2.0.0.0
            TouchCardCac
            TouchCardPiv
            Android 'v3.6.0.0
            ExtraCardType 'Extra Card Type
        End Enum
#End Region

#Region "InnerProperty (XmlIgnore)"
        '推奨
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                ' Each test returns at once, so the first true one decides. For example,
                ' "BiometricAuth" gives Biometric whatever CardType holds. "CardAuth" with
                ' CardType "Mifare" fails IsBiometric and IsFelica, then returns Mifare. Being
                ' ReadOnly, this property is not written by XmlSerializer.
                If Me.IsBiometric Then
                    Return AuthDataTypeEnum.Biometric
                End If

                If Me.IsFelica Then
                    Return AuthDataTypeEnum.Felica
                End If

                If Me.IsMifare Then
                    Return AuthDataTypeEnum.Mifare
                End If

                ' Hid, MifarePid, LegicPid, Ssfc, FcfGeneral and FcfCampus are tested through
                ' CardAuthSetting's methods rather than this class's methods of the same name.
                ' They are therefore not gated by IsCard here, and CardAuthSetting must be
                ' non-null at this point.
                If Me.CardAuthSetting.IsHid Then
                    Return AuthDataTypeEnum.Hid
                End If

                If Me.CardAuthSetting.IsMifarePid Then
                    Return AuthDataTypeEnum.MifarePid
                End If

                If Me.CardAuthSetting.IsLegicPid Then
                    Return AuthDataTypeEnum.LegicPid
                End If

                'v2.0.2.0
                If Me.CardAuthSetting.IsSsfc Then
                    Return AuthDataTypeEnum.Ssfc
                End If

                'v4.0.0.0
                If Me.CardAuthSetting.IsFcfGeneral Then
                    Return AuthDataTypeEnum.FcfGeneral
                End If
                If Me.CardAuthSetting.IsFcfCampus Then
                    Return AuthDataTypeEnum.FcfCampus
                End If
                ' HidIClass, Multiple and Android go back to this class's methods, which require
                ' DeviceAuthMethod to be exactly "CardAuth".
                If Me.IsHidIClass Then
                    Return AuthDataTypeEnum.HidIClass
                End If

                If Me.IsMultiple Then
                    Return AuthDataTypeEnum.Multiple
                End If

                If Me.IsAndroid Then
                    Return AuthDataTypeEnum.Android
                End If

                ' FelicaPrivate, TouchCardCac, TouchCardPiv and ExtraCardType have no method in
                ' this class, so CardAuthSetting alone decides them.
                If Me.CardAuthSetting.IsFelicaPrivate Then
                    Return AuthDataTypeEnum.FelicaPrivate
                End If

                If Me.CardAuthSetting.IsTouchCardCac Then
                    Return AuthDataTypeEnum.TouchCardCac
                End If

                If Me.CardAuthSetting.IsTouchCardPiv Then
                    Return AuthDataTypeEnum.TouchCardPiv
                End If

                If Me.CardAuthSetting.IsExtraCardType() Then
                    Return AuthDataTypeEnum.ExtraCardType
                End If

                ' Reached when no test matches. A new instance with its empty DeviceAuthMethod
                ' lands here unless CardAuthSetting reports one of its own types.
                Return AuthDataTypeEnum.None
            End Get
        End Property

        ''' <summary>
        ''' Maps CardAuthSetting's second card type to the same enum. For a card setting with
        ''' CanUseCardType2 it returns the first matching second-type check, or None if none match.
        ''' For a card setting without CanUseCardType2 it returns None. For a biometric setting it
        ''' returns Biometric. Only the listed types can come back; anything else is None.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
            Get

                If Me.IsCard Then
                    If Me.CardAuthSetting.CanUseCardType2 Then
                        If Me.CardAuthSetting.IsFelica2 Then
                            Return AuthDataTypeEnum.Felica
                        End If
                        If Me.CardAuthSetting.IsMifare2 Then
                            Return AuthDataTypeEnum.Mifare
                        End If
                        'v1.5.0.0
                        If Me.CardAuthSetting.IsHid2 Then
                            Return AuthDataTypeEnum.Hid
                        End If
                        'v1.5.0.0
                        If Me.CardAuthSetting.IsMifarePid2 Then
                            Return AuthDataTypeEnum.MifarePid
                        End If
                        'v2.0.0.0Legic
                        If Me.CardAuthSetting.IsLegicPid2 Then
                            Return AuthDataTypeEnum.LegicPid
                        End If
                        'v2.0.2.0
                        If Me.CardAuthSetting.IsSsfc2 Then
                            Return AuthDataTypeEnum.Ssfc
                        End If

                        'v4.0.0.0
                        If Me.CardAuthSetting.IsFcfGeneral2 Then
                            Return AuthDataTypeEnum.FcfGeneral
                        End If
                        If Me.CardAuthSetting.IsFcfCampus2 Then
                            Return AuthDataTypeEnum.FcfCampus
                        End If
                        If Me.CardAuthSetting.IsHidIClass2 Then
                            Return AuthDataTypeEnum.HidIClass
                        End If

                        If Me.CardAuthSetting.IsMultiple2 Then
                            Return AuthDataTypeEnum.Multiple
                        End If

                        'v3.6.0.0
                        If Me.CardAuthSetting.IsAndroid2 Then
                            Return AuthDataTypeEnum.Android
                        End If

                        'v2.0.0.0Else
                        If Me.CardAuthSetting.IsFelicaPrivate2 Then
                            Return AuthDataTypeEnum.FelicaPrivate
                        End If

                        'v3.6.0.0
                        If Me.CardAuthSetting.IsTouchCardCac2 Then
                            Return AuthDataTypeEnum.TouchCardCac
                        End If


                        If Me.CardAuthSetting.IsTouchCardPiv2 Then
                            Return AuthDataTypeEnum.TouchCardPiv
                        End If

                        ' Ends the card branch so that an allowed but unmatched second type
                        ' returns None. When CanUseCardType2 is False, control skips to the final
                        ' None instead, with the same result.
                        Return AuthDataTypeEnum.None 'Add. 2012/03/14
                    End If
                Else
                    If Me.IsBiometric Then
                        Return AuthDataTypeEnum.Biometric
                    End If
                End If

                Return AuthDataTypeEnum.None 'default
            End Get
        End Property
#End Region

#Region "InnerMethods"
        ''' <summary>
        ''' True only when DeviceAuthMethod is exactly "BiometricAuth"; Nothing, "" and other
        ''' casings all give False.
        ''' </summary>
        Public Function IsBiometric() As Boolean
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then
                Return False
            End If
            If CAuthDeviceSetting.DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod) Then Return True

            Return False
        End Function
        ''' <summary>
        ''' This is the pattern every card-type method below follows. A method other than card, a
        ''' Nothing CardAuthSetting, or a Nothing or empty CardType each return False before the
        ''' ordinal comparison. This means a CardType left over after switching to biometric is
        ''' ignored: "BiometricAuth" with CardType "Felica" returns False.
        ''' </summary>
        Public Function IsFelica() As Boolean

            If Not Me.IsCard Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False
            If Me.CardType_Felica.Equals(Me.CardAuthSetting.CardType) Then Return True
            Return False
        End Function
        Public Function IsMifare() As Boolean
            If Not Me.IsCard Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False
            If Me.CardType_Mifare.Equals(Me.CardAuthSetting.CardType) Then Return True
            Return False

        End Function
        Public Function IsHid() As Boolean
            If Not Me.IsCard Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False
            If Me.CardType_Hid.Equals(Me.CardAuthSetting.CardType) Then Return True
            Return False

        End Function

        Public Function IsMifarePid() As Boolean
            If Not Me.IsCard Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False
            If Me.CardType_MifarePid.Equals(Me.CardAuthSetting.CardType) Then Return True
            Return False

        End Function

        'v2.0.0.0 Legic
        Public Function IsLegicPid() As Boolean
            If Not Me.IsCard Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False
            If Me.CardType_LegicPid.Equals(Me.CardAuthSetting.CardType) Then Return True
            Return False

        End Function

        'v2.0.2.0
        Public Function IsSsfc() As Boolean
            If Not Me.IsCard Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False
            If Me.CardType_Ssfc.Equals(Me.CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        'v4.0.0.0
        Public Function IsFcfGeneral() As Boolean
            If Not Me.IsCard Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False
            If Me.CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        Public Function IsFcfCampus() As Boolean
            If Not Me.IsCard Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False
            If Me.CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        Public Function IsHidIClass() As Boolean
            If Not Me.IsCard Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False
            If Me.CardType_HidIClass.Equals(Me.CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        Public Function IsMultiple() As Boolean
            If Not Me.IsCard Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False
            If Me.CardType_Multiple.Equals(Me.CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        'v3.6.0.0
        Public Function IsAndroid() As Boolean
            If Not Me.IsCard Then Return False
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then Return False
            If Me.CardType_Android.Equals(Me.CardAuthSetting.CardType) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Gate for every card-type method of this class and for the card branch of
        ''' AuthDataCardType2. It is true only for exactly "CardAuth".
        ''' </summary>
        Public Function IsCard() As Boolean
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then
                Return False
            End If

            If CAuthDeviceSetting.DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' Select Case matches strings according to the file's Option Compare setting, while IsCard
        ''' uses String.Equals, which is always ordinal. Under Option Compare Binary both give the
        ''' same answer for every input, including Nothing.
        ''' </summary>
        Public Function IsCardAuth() As Boolean
            Select Case Me.DeviceAuthMethod
                Case CAuthDeviceSetting.DeviceAuthMethod_CardAuth
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

    End Class

End Namespace
