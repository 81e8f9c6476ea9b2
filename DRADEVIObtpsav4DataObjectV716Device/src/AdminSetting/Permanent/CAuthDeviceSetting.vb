' Holds the permanent authentication device settings, serialized under the XML type name
' AuthDevice. They cover the device authentication method, nested card, biometric and IC card
' settings, a printer job store flag and a chosen device name. The string fields keep the
' serialized text, while Boolean wrappers marked XmlIgnore and the Is... helpers interpret it.
' AuthDataType and AuthDataCardType2 reduce the method and card types to one AuthDataTypeEnum
' value by testing candidates in a fixed order and returning the first hit. Copy and Equals walk
' the same six fields and hand the nested settings to their own Copy and Equals.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Setting information about Authentication Device on Permanent
    ''' </summary>
    <XmlType(TypeName:="AuthDevice")> _
    Public Class CAuthDeviceSetting

        ''' <summary>
        ''' Values DeviceAuthMethod is compared against. IsCard, IsCardAuth and IsBiometric each
        ''' match one of them exactly and case-sensitively.
        ''' </summary>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
        Public Const DeviceAuthMethod_None As String = "None"
        ''' <summary>
        ''' Values of CardAuthSetting.CardType that this class's Is... methods compare against with
        ''' ordinal String.Equals.
        ''' </summary>
        Public Const CardType_Felica As String = "Felica"
        Public Const CardType_Mifare As String = "Mifare"
        Public Const CardType_Hid As String = "Hid"                         'Ver3.7対応:カードHID対応
        Public Const CardType_MifarePid As String = "MifarePid"             'Ver3.7対応：パスワード入力代行ログイン
        Public Const CardType_LegicPid As String = "LegicPid"               'Ver3.9対応：カードキャナル読み込み
        Public Const CardType_Ssfc As String = "Ssfc"                       'Ver3.9対応：SSFCカード対応
        Public Const CardType_FcfGeneral As String = "FcfGeneral"           'Ver3.9対応：FCFオーセンカード対応
        Public Const CardType_FcfCampus As String = "FcfCampus"             'Ver3.9対応：FCFオーセンカード対応
        Public Const CardType_HidIClass As String = "HidIClass"             'Ver4.0対応：SIRIUS-25270
        Public Const CardType_Multiple As String = "Multiple"               'Ver3.7対応：マルチカード認証
        ''' <summary>
        ''' Composite format pattern: String.Format(CardType_ExtraCardTypeFormat, 100) gives
        ''' "ExtraCardType_100". MIN and MAX bound the number at 100 to 255 inclusive, though no
        ''' member here applies them.
        ''' </summary>
        Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"       'Ver.4.0拡張カード対応
        Public Const CardType_ExtraCardType_MIN As Integer = 100                        'Ver.4.0拡張カード対応
        Public Const CardType_ExtraCardType_MAX As Integer = 255                        'Ver.4.0拡張カード対応
        Public Const CardType_TouchCardCac As String = "TouchCardCac"       'Ver4.0対応：タッチカード対応
        Public Const CardType_TouchCardPiv As String = "TouchCardPiv"       'Ver4.0対応：タッチカード対応
        'Ver4.3.0：Androidアプリ認証
        Public Const CardType_Android As String = "Android"

        ''' <summary>
        ''' Starts empty, so a new instance is neither card nor biometric, and AuthDataType returns
        ''' None until the method is set.
        ''' </summary>
        Private myDeviceAuthMethod As String = ""
        Private myCardAuthSetting As New DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
        Private myBiometricAuthSetting As New DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
        ''' <summary>
        ''' Serialized text flag read by IsPrinterJobStoreMode; a new instance starts with job
        ''' storing on.
        ''' </summary>
        Private myPrinterJobStoreMode As String = "On"
        Private myLoadAuthDeviceName As String = ""                  'Ver3.11:家電認証
        Private myIccAuthenticatonSetting As New DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CIccAuthenticationSetting 'Ver4.1 ICカード認証

        ''' <summary>
        ''' Property accessor of DeviceAuthMethod
        ''' </summary>
        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal value As String)
                myDeviceAuthMethod = value
            End Set
        End Property

        ''' <summary>
        ''' Property accessor of CardAuthSetting
        ''' </summary>
        Public Property CardAuthSetting() As DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting
            Get
                Return myCardAuthSetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CCardAuthSetting)
                myCardAuthSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Property accessor of BiometricAuthSetting
        ''' </summary>
        Public Property BiometricAuthSetting() As DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting
            Get
                Return myBiometricAuthSetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CBiometricAuthSetting)
                myBiometricAuthSetting = value
            End Set
        End Property

        Public Property PrinterJobStoreMode() As String
            Get
                Return myPrinterJobStoreMode
            End Get
            Set(ByVal value As String)
                myPrinterJobStoreMode = value
            End Set
        End Property

        'Ver3.11:家電認証
        ''' <summary>
        ''' 指定した認証デバイス
        ''' </summary>
        Public Property LoadAuthDeviceName() As String
            Get
                Return myLoadAuthDeviceName
            End Get
            Set(ByVal value As String)
                myLoadAuthDeviceName = value
            End Set
        End Property

        'Ver4.1 ICカード認証
        ''' <summary>
        ''' Iccカード設定情報
        ''' </summary>
        Public Property IccAuthenticatonSetting() As DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CIccAuthenticationSetting
            Get
                Return myIccAuthenticatonSetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CIccAuthenticationSetting)
                myIccAuthenticatonSetting = value
            End Set
        End Property


        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CAuthDeviceSetting
            Dim rst As New CAuthDeviceSetting
            rst.DeviceAuthMethod = Me.DeviceAuthMethod
            ' Nested settings come from their own Copy methods, so the new instance gets those
            ' results rather than the same references. The strings are assigned directly.
            rst.CardAuthSetting = Me.CardAuthSetting.Copy()
            rst.BiometricAuthSetting = Me.BiometricAuthSetting.Copy
            rst.PrinterJobStoreMode = Me.PrinterJobStoreMode
            rst.LoadAuthDeviceName = Me.LoadAuthDeviceName          'Ver3.11:家電認証
            rst.IccAuthenticatonSetting = Me.IccAuthenticatonSetting.Copy   'Ver4.1 ICカード認証
            Return rst
        End Function


        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo">instance</param>
        ''' <returns>fault[false] / normal[true]</returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
            With objInfo
                ' Fields are compared in order, and the first mismatch returns False. Only
                ' LoadAuthDeviceName goes through the shared String.Equals, so a Nothing name
                ' matches another Nothing name.
                If Not Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) Then Return False
                If Not Me.CardAuthSetting.Equals(.CardAuthSetting) Then Return False
                If Not Me.BiometricAuthSetting.Equals(.BiometricAuthSetting) Then Return False
                If Not Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) Then Return False
                If Not String.Equals(Me.LoadAuthDeviceName, .LoadAuthDeviceName) Then Return False
                If Not Me.IccAuthenticatonSetting.Equals(.IccAuthenticatonSetting) Then Return False 'Ver4.1 ICカード認証
                Return True
            End With
        End Function

        <XmlIgnore()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get
                ' Only the exact text "On" reads as True. "Off", "on", empty and Nothing all read
                ' as False, because Visual Basic treats Nothing as empty in this comparison.
                If myPrinterJobStoreMode = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myPrinterJobStoreMode = "On"
                Else
                    myPrinterJobStoreMode = "Off"
                End If
            End Set
        End Property


        ''' <summary>
        ''' Enum AuthDataTypeEnum
        ''' You will get The best guess answer for the the authentication type to be used.
        ''' </summary>
        Public Enum AuthDataTypeEnum
            ''' <summary>
            ''' Members have no explicit values, so each is numbered by position from 0: Biometric
            ''' is 0, None is 3 and ExtraCardType is 16. A default variable of this type is
            ''' therefore Biometric, not None, and inserting a member shifts every number after it.
            ''' </summary>
            Biometric
            Felica
            Mifare
            None
            Hid                 'Ver3.7対応：カードHID対応
            MifarePid           'Ver3.7対応：パスワード入力代行ログイン
            LegicPid            'Ver3.9対応：カードキャナル読み込み
            Ssfc                'Ver3.9対応：SSFCカード対応
            FcfGeneral          'Ver3.9対応：FCFオーセンカード対応
            FcfCampus           'Ver3.9対応：FCFオーセンカード対応
            HidIClass           'Ver4.0対応：SIRIUS-25270

            Multiple        'Ver3.7対応：マルチカード認証

            FelicaPrivate   'Ver4.0対応：パスワード入力代行ログイン

            TouchCardCac     'Ver4.0 タッチカード対応
            TouchCardPiv     'Ver4.0 タッチカード対応
            'Ver4.3 Androidアプリ認証
            Android
            ExtraCardType 'Ver.4.0拡張カード対応

        End Enum

        ''' <summary>
        ''' You will get The best guess answer for the the authentication type to be used.
        ''' </summary>
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                ' Example: DeviceAuthMethod "CardAuth" with CardType "Mifare" fails IsBiometric
                ' and IsFelica, then passes IsMifare and returns Mifare. "BiometricAuth" returns
                ' Biometric whatever the card type is.
                If (IsBiometric()) Then
                    Return AuthDataTypeEnum.Biometric
                End If
                If (IsFelica()) Then
                    Return AuthDataTypeEnum.Felica
                End If
                If (IsMifare()) Then
                    Return AuthDataTypeEnum.Mifare
                End If

                'Ver3.7対応：カードHID対応
                If (CardAuthSetting.IsHid) Then
                    Return AuthDataTypeEnum.Hid
                End If

                'Ver3.7対応：パスワード入力代行ログイン
                If (CardAuthSetting.IsMifarePid) Then
                    Return AuthDataTypeEnum.MifarePid
                End If

                'Ver3.9対応：カードキャナル読み込み
                If (CardAuthSetting.IsLegicPid) Then
                    Return AuthDataTypeEnum.LegicPid
                End If

                'Ver3.9対応：SSFCカード対応
                If (CardAuthSetting.IsSsfc) Then
                    Return AuthDataTypeEnum.Ssfc
                End If

                'Ver3.9対応：FCFオーセンカード対応
                If (CardAuthSetting.IsFcfGeneral) Then
                    Return AuthDataTypeEnum.FcfGeneral
                End If
                If (CardAuthSetting.IsFcfCampus) Then
                    Return AuthDataTypeEnum.FcfCampus
                End If

                'Ver4.0対応：SIRIUS-25270
                If (IsHidIClass()) Then
                    Return AuthDataTypeEnum.HidIClass
                End If

                'Ver3.7対応：マルチカード認証
                If (IsMultiple()) Then
                    Return AuthDataTypeEnum.Multiple
                End If

                'Ver4.3 Androidアプリ認証
                If (IsAndroid()) Then
                    Return AuthDataTypeEnum.Android
                End If

                'Ver4.0対応：パスワード入力代行ログイン
                If (CardAuthSetting.IsFelicaPrivate) Then
                    Return AuthDataTypeEnum.FelicaPrivate
                End If

                'Ver4.0 タッチカード認証
                If (CardAuthSetting.IsTouchCardCac) Then
                    Return AuthDataTypeEnum.TouchCardCac
                End If
                If (CardAuthSetting.IsTouchCardPiv) Then
                    Return AuthDataTypeEnum.TouchCardPiv
                End If

                'Ver.4.0拡張カード対応
                If (CardAuthSetting.IsExtraCardType()) Then
                    Return AuthDataTypeEnum.ExtraCardType
                End If

                Return AuthDataTypeEnum.None
            End Get
        End Property
        <XmlIgnore()> _
        Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
            Get

                ' Reports a second card type only when the method is "CardAuth". For
                ' "BiometricAuth" it returns Biometric, and for any other method None.
                If (IsCard()) Then

                    'Ver.4.0拡張カード対応
                    If (CardAuthSetting.CanUseCardType2() = False) Then
                        Return AuthDataTypeEnum.None
                    End If

                    ' Follows the same priority as AuthDataType but reads the ...2 flags;
                    ' ExtraCardType is not among this property's results.
                    If (CardAuthSetting.IsFelica2) Then
                        Return AuthDataTypeEnum.Felica
                    End If
                    If (CardAuthSetting.IsMifare2) Then
                        Return AuthDataTypeEnum.Mifare
                    End If

                    If (CardAuthSetting.IsHid2) Then
                        Return AuthDataTypeEnum.Hid
                    End If

                    'Ver3.7対応：パスワード入力代行ログイン
                    If (CardAuthSetting.IsMifarePid2) Then
                        Return AuthDataTypeEnum.MifarePid
                    End If

                    'Ver3.9対応：カードキャナル読み込み
                    If (CardAuthSetting.IsLegicPid2) Then
                        Return AuthDataTypeEnum.LegicPid
                    End If

                    'Ver3.9対応：SSFCカード対応
                    If (CardAuthSetting.IsSsfc2) Then
                        Return AuthDataTypeEnum.Ssfc
                    End If

                    'Ver3.9対応：FCFオーセンカード対応
                    If (CardAuthSetting.IsFcfGeneral2) Then
                        Return AuthDataTypeEnum.FcfGeneral
                    End If
                    If (CardAuthSetting.IsFcfCampus2) Then
                        Return AuthDataTypeEnum.FcfCampus
                    End If

                    'Ver4.0対応：SIRIUS-25270
                    If (CardAuthSetting.IsHidIClass2) Then
                        Return AuthDataTypeEnum.HidIClass
                    End If

                    'Ver3.7対応：マルチカード認証
                    If (CardAuthSetting.IsMultiple2) Then
                        Return AuthDataTypeEnum.Multiple
                    End If

                    'Ver4.3 Androidアプリ認証
                    If (CardAuthSetting.IsAndroid2) Then
                        Return AuthDataTypeEnum.Android
                    End If

                    'Ver4.0対応：パスワード入力代行ログイン
                    If (CardAuthSetting.IsFelicaPrivate2) Then
                        Return AuthDataTypeEnum.FelicaPrivate
                    End If

                    'Ver4.0 タッチカード認証
                    If (CardAuthSetting.IsTouchCardCac2) Then
                        Return AuthDataTypeEnum.TouchCardCac
                    End If
                    If (CardAuthSetting.IsTouchCardPiv2) Then
                        Return AuthDataTypeEnum.TouchCardPiv
                    End If

                    ' A card method with none of the second-type flags set ends here with None.
                    Return AuthDataTypeEnum.None

                ElseIf (IsBiometric()) Then
                    Return AuthDataTypeEnum.Biometric

                End If

                Return AuthDataTypeEnum.None

            End Get
        End Property

        'Ver.4.0 Authentication Device - Biometric Login Anthentication
        ''' <summary>
        ''' IsBiometric method
        ''' </summary>
        Public Function IsBiometric() As Boolean
            ' True only for the exact, case-sensitive text "BiometricAuth". Nothing and empty
            ' return False before the comparison is made.
            If (Me.DeviceAuthMethod Is Nothing) Then
                Return False
            End If
            If ("".Equals(Me.DeviceAuthMethod)) Then
                Return False
            End If
            If (DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod)) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' IsFelica method
        ''' </summary>
        Public Function IsFelica() As Boolean

            ' The card type counts only under the card method, so CardType "Felica" with
            ' DeviceAuthMethod "BiometricAuth" still returns False.
            If (IsCard() = False) Then
                Return False
            End If

            ' With the guards in this order, a Nothing CardAuthSetting or CardType yields False
            ' instead of an exception.
            If (CardAuthSetting Is Nothing) Then
                Return False
            End If

            If (CardAuthSetting.CardType Is Nothing) Then
                Return False
            End If
            If ("".Equals(CardAuthSetting.CardType)) Then
                Return False
            End If
            If (CardType_Felica.Equals(CardAuthSetting.CardType)) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' IsMifare method
        ''' </summary>
        Public Function IsMifare() As Boolean

            ' Uses the same four gates as IsFelica: card method, a non-Nothing settings object, a
            ' non-empty CardType, then an exact match with "Mifare".
            If (IsCard() = False) Then
                Return False
            End If

            If (CardAuthSetting Is Nothing) Then
                Return False
            End If

            If (CardAuthSetting.CardType Is Nothing) Then
                Return False
            End If
            If ("".Equals(CardAuthSetting.CardType)) Then
                Return False
            End If
            If (CardType_Mifare.Equals(CardAuthSetting.CardType)) Then
                Return True
            End If
            Return False
        End Function

        'Ver3.7対応：カードHID対応
        ''' <summary>
        ''' IsHid method
        ''' </summary>
        Public Function IsHid() As Boolean

            ' AuthDataType asks CardAuthSetting.IsHid instead of this method; this method adds the
            ' card-method gate in front of the type match.
            If (IsCard() = False) Then
                Return False
            End If

            If (CardAuthSetting Is Nothing) Then
                Return False
            End If

            If (CardAuthSetting.CardType Is Nothing) Then
                Return False
            End If
            If ("".Equals(CardAuthSetting.CardType)) Then
                Return False
            End If
            If (CardType_Hid.Equals(CardAuthSetting.CardType)) Then
                Return True
            End If
            Return False
        End Function

        'Ver3.7対応：パスワード入力代行ログイン
        Public Function IsMifarePid() As Boolean

            If (IsCard() = False) Then
                Return False
            End If

            If (CardAuthSetting Is Nothing) Then
                Return False
            End If

            If (CardAuthSetting.CardType Is Nothing) Then
                Return False
            End If
            If ("".Equals(CardAuthSetting.CardType)) Then
                Return False
            End If
            If (CardType_MifarePid.Equals(CardAuthSetting.CardType)) Then
                Return True
            End If
            Return False
        End Function

        'Ver3.9対応：カードキャナル読み込み
        Public Function IsLegicPid() As Boolean

            If (IsCard() = False) Then
                Return False
            End If

            If (CardAuthSetting Is Nothing) Then
                Return False
            End If

            If (CardAuthSetting.CardType Is Nothing) Then
                Return False
            End If
            If ("".Equals(CardAuthSetting.CardType)) Then
                Return False
            End If
            If (CardType_LegicPid.Equals(CardAuthSetting.CardType)) Then
                Return True
            End If
            Return False
        End Function

        'Ver3.9対応：SSFCカード対応
        Public Function IsSsfc() As Boolean

            If (IsCard() = False) Then
                Return False
            End If

            If (CardAuthSetting Is Nothing) Then
                Return False
            End If

            If (CardAuthSetting.CardType Is Nothing) Then
                Return False
            End If
            If ("".Equals(CardAuthSetting.CardType)) Then
                Return False
            End If
            If (CardType_Ssfc.Equals(CardAuthSetting.CardType)) Then
                Return True
            End If
            Return False
        End Function

        'Ver3.9対応：FCFオーセンカード対応
        Public Function IsFcfGeneral() As Boolean

            If (IsCard() = False) Then
                Return False
            End If

            If (CardAuthSetting Is Nothing) Then
                Return False
            End If

            If (CardAuthSetting.CardType Is Nothing) Then
                Return False
            End If
            If ("".Equals(CardAuthSetting.CardType)) Then
                Return False
            End If
            If (CardType_FcfGeneral.Equals(CardAuthSetting.CardType)) Then
                Return True
            End If
            Return False
        End Function

        Public Function IsFcfCampus() As Boolean

            If (IsCard() = False) Then
                Return False
            End If

            If (CardAuthSetting Is Nothing) Then
                Return False
            End If

            If (CardAuthSetting.CardType Is Nothing) Then
                Return False
            End If
            If ("".Equals(CardAuthSetting.CardType)) Then
                Return False
            End If
            If (CardType_FcfCampus.Equals(CardAuthSetting.CardType)) Then
                Return True
            End If
            Return False
        End Function

        'Ver4.0対応：SIRIUS-25270
        Public Function IsHidIClass() As Boolean

            ' Checks CardAuthSetting for Nothing before IsCard, unlike the other card checks. The
            ' result is the same either way, because every gate must pass.
            If CardAuthSetting Is Nothing Then Return False
            If (IsCard() = False) Then
                Return False
            End If

            If (CardAuthSetting.CardType Is Nothing) Then
                Return False
            End If
            If ("".Equals(CardAuthSetting.CardType)) Then
                Return False
            End If
            If (CardType_HidIClass.Equals(CardAuthSetting.CardType)) Then
                Return True
            End If
            Return False
        End Function

        'Ver3.7対応：マルチカード認証
        ''' <summary>
        ''' IsMultiple method
        ''' </summary>
        Public Function IsMultiple() As Boolean

            ' Called by AuthDataType: a CardType of "Multiple" under the card method yields
            ' Multiple when no earlier kind matched.
            If (IsCard() = False) Then
                Return False
            End If

            If (CardAuthSetting Is Nothing) Then
                Return False
            End If

            If (CardAuthSetting.CardType Is Nothing) Then
                Return False
            End If
            If ("".Equals(CardAuthSetting.CardType)) Then
                Return False
            End If
            If (CardType_Multiple.Equals(CardAuthSetting.CardType)) Then
                Return True
            End If
            Return False
        End Function

        'Ver4.3 Androidアプリ認証
        ''' <summary>
        ''' IsAndroid method
        ''' </summary>
        Public Function IsAndroid() As Boolean

            ' Tested by AuthDataType after Multiple and before FelicaPrivate, so an Android card
            ' type loses to any earlier flag that is set.
            If (IsCard() = False) Then
                Return False
            End If

            If (CardAuthSetting Is Nothing) Then
                Return False
            End If

            If (CardAuthSetting.CardType Is Nothing) Then
                Return False
            End If
            If ("".Equals(CardAuthSetting.CardType)) Then
                Return False
            End If
            If (CardType_Android.Equals(CardAuthSetting.CardType)) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' IsCard method
        ''' </summary>
        Public Function IsCard() As Boolean

            ' True only for the exact text "CardAuth". Every card-type check in this class, and
            ' AuthDataCardType2, depends on this result.
            If (Me.DeviceAuthMethod Is Nothing) Then
                Return False
            End If
            If ("".Equals(Me.DeviceAuthMethod)) Then
                Return False
            End If
            If (DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod)) Then
                Return True
            End If
            Return False
        End Function


        'Ver3.11:家電認証の追加
        ''' <summary>
        ''' 家電認証方式が「CardAuth」判定処理
        ''' </summary>
        Public Function IsCardAuth() As Boolean
            ' Gives the same result as IsCard. Select Case compares strings with Visual Basic's
            ' equality, which treats Nothing as empty, so Nothing returns False without an
            ' exception.
            Select Case DeviceAuthMethod
                Case DeviceAuthMethod_CardAuth
                    Return True
                Case Else
                    Return False
            End Select
        End Function


    End Class

End Namespace
