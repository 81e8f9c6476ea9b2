' Holds the device authentication choice: a method string, nested card and biometric settings, and
' a printer job store mode, all written by XML serialization except the XmlIgnore Boolean view.
' The predicates build on one another. IsFelica, IsMifare and IsHid first require IsCard and then
' read CardAuthSetting.CardType, while IsBiometric reads only the method. AuthDataType folds these
' checks into one enum value by testing them in a fixed order. Copy and Equals reach into the
' nested settings through those objects' own Copy and Equals.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 認証方法情報
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="AuthDevice")> _
    Public Class CAuthDeviceSetting

        ''' <summary>
        ''' DeviceAuthMethodの定数
        ''' </summary>
        ''' <remarks>DOM0002設定[DOM0003A-175]</remarks>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
        ''' <summary>
        ''' With a method other than CardAuth or BiometricAuth, such as this None value,
        ''' IsBiometric, IsCard, IsCardAuth, IsFelica, IsMifare and IsHid all return False.
        ''' </summary>
        Public Const DeviceAuthMethod_None As String = "None"

        ''' <summary>
        ''' CardTypeの定数
        ''' </summary>
        ''' <remarks>DOM0002設定[DOM0003A-315]</remarks>
        Public Const CardType_Felica As String = "Felica"
        Public Const CardType_Mifare As String = "Mifare"
        Public Const CardType_Hid As String = "Hid"

        ''' <summary>
        ''' データ抽象化(#8429)のための列挙子定数
        ''' </summary>
        Public Enum AuthDataTypeEnum
            ''' <summary>
            ''' AuthDataType tests for these values in declaration order, from Biometric first to
            ''' None as the fallback.
            ''' </summary>
            Biometric
            Felica
            Mifare
            Hid
            None
        End Enum

        ''' <summary>
        ''' DeviceAuthMethod
        ''' <para>DOM0003-AdminSetting-[M00003]デバイス認証</para>
        ''' </summary>
        Private myDeviceAuthMethod As String = ""

        ''' <summary>
        ''' CardAuthSetting
        ''' <para>DOM0003-AdminSetting-[M00003]デバイス認証</para>
        ''' </summary>
        Private myCardAuthSetting As New Parameter.CCardAuthSetting

        ''' <summary>
        ''' BiometricAuthSetting
        ''' <para>DOM0003-AdminSetting-[M00003]デバイス認証</para>
        ''' </summary>
        Private myBiometricAuthSetting As New Parameter.CBiometricAuthSetting

        ''' <summary>
        ''' 印刷ジョブ認証運用のための"PrinterJobStoreMode"を追加
        ''' <para>DOM0003A-297</para>
        ''' </summary>
        Private myPrinterJobStoreMode As String = "On"


        ''' <summary>
        ''' DeviceAuthMethod
        ''' <para>DOM0003-AdminSetting-[M00003]デバイス認証</para>
        ''' </summary>
        Public Property DeviceAuthMethod() As String
            Get
                Return Me.myDeviceAuthMethod
            End Get
            Set(ByVal Value As String)
                Me.myDeviceAuthMethod = Value
            End Set
        End Property

        ''' <summary>
        ''' CardAuthSetting
        ''' <para>DOM0003-AdminSetting-[M00003]デバイス認証</para>
        ''' </summary>
        Public Property CardAuthSetting() As Parameter.CCardAuthSetting
            Get
                Return Me.myCardAuthSetting
            End Get
            Set(ByVal value As Parameter.CCardAuthSetting)
                Me.myCardAuthSetting = value
            End Set
        End Property

        ''' <summary>
        ''' BiometricAuthSetting
        ''' <para>DOM0003-AdminSetting-[M00003]デバイス認証</para>
        ''' </summary>
        Public Property BiometricAuthSetting() As Parameter.CBiometricAuthSetting
            Get
                Return Me.myBiometricAuthSetting
            End Get
            Set(ByVal value As Parameter.CBiometricAuthSetting)
                Me.myBiometricAuthSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 印刷ジョブ認証運用のための"PrinterJobStoreMode"を追加
        ''' </summary>
        Public Property PrinterJobStoreMode() As String
            Get
                Return Me.myPrinterJobStoreMode
            End Get
            Set(ByVal value As String)
                Me.myPrinterJobStoreMode = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' copy
        ''' </summary>
        Public Function Copy() As CAuthDeviceSetting
            ' The card and biometric settings are cloned through their own Copy, so the result
            ' shares no nested object with the source. The strings are assigned directly because
            ' they cannot change.
            Dim authDeviceSetting As New CAuthDeviceSetting
            With authDeviceSetting
                .DeviceAuthMethod = Me.DeviceAuthMethod
                .CardAuthSetting = Me.CardAuthSetting.Copy
                .BiometricAuthSetting = Me.BiometricAuthSetting.Copy
                .PrinterJobStoreMode = Me.PrinterJobStoreMode
            End With
            Return authDeviceSetting
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
            ' Checks the method, then both nested settings through their own Equals, then the
            ' store mode, and returns False at the first difference. The argument and this
            ' instance's members must be non-null.
            With objInfo
                If Not Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) Then
                    Return False
                End If
                If Not Me.CardAuthSetting.Equals(.CardAuthSetting) Then
                    Return False
                End If
                If Not Me.BiometricAuthSetting.Equals(.BiometricAuthSetting) Then
                    Return False
                End If
                If Not Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' IsPrinterJobStoreMode
        ''' <para>DOM0003-AdminSetting-[M00003]デバイス認証</para>
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get
                ' Only the exact text "On" reads as True. The setter writes only "On" or "Off",
                ' but deserialized text such as "" reads as False.
                If myPrinterJobStoreMode = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = False Then
                    myPrinterJobStoreMode = "Off"
                Else
                    myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property

        ''' <summary>
        ''' データ抽象化(#8429)
        ''' </summary>
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                ' The order decides the result. Biometric is tested first, so with
                ' DeviceAuthMethod "BiometricAuth" the card type is never read. With "CardAuth"
                ' and CardType "Mifare", IsBiometric and IsFelica fail and IsMifare gives Mifare.
                ' The Hid case is asked of CardAuthSetting itself, not of this class's IsHid, so
                ' it does not go through IsCard. If that also fails, None is returned.
                If IsBiometric() Then
                    Return AuthDataTypeEnum.Biometric
                End If
                If IsFelica() Then
                    Return AuthDataTypeEnum.Felica
                End If
                If IsMifare() Then
                    Return AuthDataTypeEnum.Mifare
                End If
                If Me.CardAuthSetting.IsHid Then
                    Return AuthDataTypeEnum.Hid
                End If
                Return AuthDataTypeEnum.None
            End Get
        End Property

        ''' <summary>
        ''' IsBiometric
        ''' <para>生体認証が選択されているかチェックをします。</para>
        ''' </summary>
        Public Function IsBiometric() As Boolean

            ' 未設定の場合
            If Me.DeviceAuthMethod Is Nothing OrElse Me.DeviceAuthMethod.Equals("") Then
                Return False
            End If

            ' Ordinal, case-sensitive match, so "biometricauth" returns False.
            If DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod) Then
                Return True
            Else
                Return False
            End If

        End Function


        ''' <summary>
        ''' IsFelica
        ''' <para>Felica が選択されているかチェックをします。</para>
        ''' </summary>
        Public Function IsFelica() As Boolean

            ' 端末認証カードではない場合
            If Not Me.IsCard Then
                ' The card type counts only when the method is CardAuth. With "BiometricAuth" and
                ' a leftover CardType of "Felica", this returns False.
                Return False
            End If

            ' 未設定の場合
            If Me.CardAuthSetting Is Nothing Then
                Return False
            End If
            ' A missing or empty card type means no card kind is chosen, and both cases return
            ' False before the constant is compared.
            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") Then
                Return False
            End If

            If CardType_Felica.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            Else
                Return False
            End If

        End Function


        ''' <summary>
        ''' IsMifare
        ''' </summary>
        Public Function IsMifare() As Boolean

            ' 端末認証カードではない場合
            If Not Me.IsCard Then
                Return False
            End If

            ' 未設定の場合
            If Me.CardAuthSetting Is Nothing Then
                Return False
            End If
            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") Then
                Return False
            End If

            ' Goes through the same gates as IsFelica and differs only in the constant it matches.
            If CardType_Mifare.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Goes through the same three gates as IsFelica and IsMifare, so it is True only for
        ''' method "CardAuth" with CardType "Hid".
        ''' </summary>
        Public Function IsHid() As Boolean
            ' 端末認証カードではない場合
            If Not Me.IsCard Then
                Return False
            End If

            ' 未設定の場合
            If Me.CardAuthSetting Is Nothing Then
                Return False
            End If
            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") Then
                Return False
            End If

            If CardType_Hid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        ''' IsCard
        ''' <para>端末認証カードかチェックをする</para>
        ''' </summary>
        Public Function IsCard() As Boolean
            ' 未設定の場合
            If Me.DeviceAuthMethod Is Nothing OrElse Me.DeviceAuthMethod.Equals("") Then
                Return False
            End If

            If DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod) Then
                Return True
            End If

            Return False
        End Function
        ''' <summary>
        ''' Returns True only when the method matches DeviceAuthMethod_CardAuth under Visual Basic
        ''' string comparison. Nothing and "" both fall to Case Else.
        ''' </summary>
        Public Function IsCardAuth() As Boolean
            Select Case Me.DeviceAuthMethod
                Case DeviceAuthMethod_CardAuth
                    Return True

                Case Else
                    Return False

            End Select
        End Function
    End Class


End Namespace
