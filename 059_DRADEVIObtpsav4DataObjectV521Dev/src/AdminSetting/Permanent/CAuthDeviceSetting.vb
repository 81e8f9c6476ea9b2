' Describes how a device authenticates users: DeviceAuthMethod picks card, biometric or neither,
' and the nested CCardAuthSetting and CBiometricAuthSetting carry the details for each. The string
' constants are the values compared against DeviceAuthMethod and CardAuthSetting.CardType, and the
' Is* predicates turn those strings into Booleans after guarding against Nothing or empty values.
' AuthDataType and AuthDataCardType2 build on the predicates to reduce the settings to one
' AuthDataTypeEnum value for the first and second card type. Copy and Equals walk the same five
' stored properties, and XmlSerializer maps the class to the type name AuthDevice.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    <XmlType(TypeName:="AuthDevice")> _
    Public Class CAuthDeviceSetting

#Region "Constants"

        ''' <summary>
        ''' These are the accepted DeviceAuthMethod values. IsCard, IsCardAuth and IsBiometric
        ''' compare against the first two, so any other text, including "None", leaves both the card
        ''' and the biometric checks False.
        ''' </summary>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
        Public Const DeviceAuthMethod_None As String = "None"

        ''' <summary>
        ''' These are the CardType values. Each of the nine card predicates below matches
        ''' CardAuthSetting.CardType against one of them exactly and case-sensitively.
        ''' </summary>
        Public Const CardType_Felica As String = "Felica"
        Public Const CardType_Mifare As String = "Mifare"
        Public Const CardType_Hid As String = "Hid"
        ' 1AL
        Public Const CardType_MifarePid As String = "MifarePid"
        ' 1AL
        ' 1AM
        Public Const CardType_LegicPid As String = "LegicPid"
        ' 1AM
        ' v1.5.1 NFC Sony
        Public Const CardType_Ssfc As String = "Ssfc"
        Public Const CardType_FcfGeneral As String = "FcfGeneral"
        Public Const CardType_FcfCampus As String = "FcfCampus"
        ' v1.5.1
        ' v5.2.1 HID iClass
        Public Const CardType_HidIClass As String = "HidIClass"
        ' v5.2.1

        ' v8.0.1 ADD Start
        Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"
        ''' <summary>
        ''' These are the integer bounds 100 and 255. Filled into CardType_ExtraCardTypeFormat
        ''' through String.Format, they would give ExtraCardType_100 and ExtraCardType_255.
        ''' </summary>
        Public Const CardType_ExtraCardType_MIN As Integer = 100
        Public Const CardType_ExtraCardType_MAX As Integer = 255
        ' v8.0.1 ADD End

#End Region ' Constants

        ''' <summary>
        ''' Empty by default, so a fresh instance reports IsCard and IsBiometric as False and
        ''' AuthDataType as None.
        ''' </summary>
        Private myDeviceAuthMethod As String = ""
        ''' <summary>
        ''' Created with the instance so the card predicates and Copy find an object. If Nothing is
        ''' assigned through CardAuthSetting, the guarded predicates return False, but Copy and the
        ''' AuthDataType branches that read CardAuthSetting members throw NullReferenceException.
        ''' </summary>
        Private myCardAuthSetting As New CCardAuthSetting
        Private myBiometricAuthSetting As New CBiometricAuthSetting
        ''' <summary>
        ''' Stored form of the job-store flag, "On" by default. IsPrinterJobStoreMode reads and
        ''' writes it as a Boolean.
        ''' </summary>
        Private myPrinterJobStoreMode As String = "On"
        Private myLoadAuthDeviceName As String = ""




        Public Property DeviceAuthMethod() As String
            Get
                Return Me.myDeviceAuthMethod
            End Get
            Set(ByVal Value As String)
                Me.myDeviceAuthMethod = Value
            End Set
        End Property

        Public Property CardAuthSetting() As CCardAuthSetting
            Get
                Return Me.myCardAuthSetting
            End Get
            Set(ByVal Value As CCardAuthSetting)
                Me.myCardAuthSetting = Value
            End Set
        End Property

        Public Property BiometricAuthSetting() As CBiometricAuthSetting
            Get
                Return Me.myBiometricAuthSetting
            End Get
            Set(ByVal Value As CBiometricAuthSetting)
                Me.myBiometricAuthSetting = Value
            End Set
        End Property

        Public Property PrinterJobStoreMode() As String
            Get
                Return Me.myPrinterJobStoreMode
            End Get
            Set(ByVal value As String)
                Me.myPrinterJobStoreMode = value
            End Set
        End Property

        Public Property LoadAuthDeviceName() As String
            Get
                Return Me.myLoadAuthDeviceName
            End Get
            Set(ByVal Value As String)
                Me.myLoadAuthDeviceName = Value
            End Set
        End Property

        ''' <summary>
        ''' Strings are assigned as they are, which is enough because .NET strings are immutable.
        ''' The two nested settings are duplicated through their own Copy, so the copy can be
        ''' changed without touching this instance.
        ''' </summary>
        Public Function Copy() As CAuthDeviceSetting
            Dim ret As New CAuthDeviceSetting
            With ret
                .DeviceAuthMethod = Me.DeviceAuthMethod
                .CardAuthSetting = Me.CardAuthSetting.Copy()
                .BiometricAuthSetting = Me.BiometricAuthSetting.Copy()
                .PrinterJobStoreMode = Me.PrinterJobStoreMode
                .LoadAuthDeviceName = Me.LoadAuthDeviceName
            End With
            Return ret
        End Function

        ''' <summary>
        ''' A Nothing argument or a Nothing compared field throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
            With objInfo
                If Not Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) Then Return (False)
                If Not Me.CardAuthSetting.Equals(.CardAuthSetting) Then Return (False)
                If Not Me.BiometricAuthSetting.Equals(.BiometricAuthSetting) Then Return (False)
                If Not Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) Then Return (False)
                ' Shared String.Equals tolerates Nothing on either side, unlike the instance calls
                ' above: Nothing equals Nothing, but Nothing and "" differ.
                If Not String.Equals(Me.LoadAuthDeviceName, .LoadAuthDeviceName) Then Return (False)
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' Boolean view of PrinterJobStoreMode, kept out of XML so that only the string is
        ''' serialized. Reading gives True only for exactly "On"; "Off", "" or any other text gives
        ''' False. Writing always stores "On" or "Off", so setting False after a stored "X" leaves
        ''' "Off".
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get
                If Me.myPrinterJobStoreMode = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If Not value Then
                    Me.myPrinterJobStoreMode = "Off"
                Else
                    Me.myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Members take implicit values from their position, Biometric = 0 through ExtraCardType =
        ''' 12. Inserting a member anywhere but the end renumbers the members after it for any code
        ''' that keeps the integer.
        ''' </summary>
        Public Enum AuthDataTypeEnum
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
            FelicaPrivate

            ' v8.0.1 ADD Start
            ExtraCardType
            ' v8.0.1 ADD End
        End Enum

        ''' <summary>
        ''' Resolves the first-card type by taking the first branch that matches, so the order of
        ''' the branches decides the result. Biometric wins outright, any method other than CardAuth
        ''' gives None, and only then is the card type tested. Example: DeviceAuthMethod "CardAuth"
        ''' with CardType "Mifare" fails IsBiometric and IsFelica, passes IsMifare and returns
        ''' Mifare, while "BiometricAuth" returns Biometric whatever CardType holds. Felica, Mifare
        ''' and HidIClass go through this class's guarded predicates, the rest ask CardAuthSetting's
        ''' own properties, and a card type that none of them recognise returns None.
        ''' </summary>
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                If Me.IsBiometric() Then
                    Return AuthDataTypeEnum.Biometric
                ElseIf Not Me.IsCard() Then
                    Return AuthDataTypeEnum.None
                ElseIf Me.IsFelica() Then
                    Return AuthDataTypeEnum.Felica
                ElseIf Me.IsMifare() Then
                    Return AuthDataTypeEnum.Mifare
                ElseIf Me.CardAuthSetting.IsHid Then
                    Return AuthDataTypeEnum.Hid
                    ' 1AL
                ElseIf Me.CardAuthSetting.IsMifarePid Then
                    Return AuthDataTypeEnum.MifarePid
                    ' 1AL

                    ' 1AM
                ElseIf Me.CardAuthSetting.IsLegicPid Then
                    Return AuthDataTypeEnum.LegicPid
                    ' 1AM
                    ' v1.5.1
                ElseIf Me.CardAuthSetting.IsSsfc Then
                    Return AuthDataTypeEnum.Ssfc
                ElseIf Me.CardAuthSetting.IsFcfGeneral Then
                    Return AuthDataTypeEnum.FcfGeneral
                ElseIf Me.CardAuthSetting.IsFcfCampus Then
                    Return AuthDataTypeEnum.FcfCampus
                    ' v1.5.1
                    ' v5.2.1
                ElseIf Me.IsHidIClass() Then
                    Return AuthDataTypeEnum.HidIClass
                    ' v5.2.1
                ElseIf Me.CardAuthSetting.IsFelicaPrivate Then
                    Return AuthDataTypeEnum.FelicaPrivate
                    ' v8.0.1 A6W Mod Start
                ElseIf Me.CardAuthSetting.IsExtraCardType() Then
                    Return AuthDataTypeEnum.ExtraCardType
                    ' v8.0.1 A6W Mod End
                Else
                    Return AuthDataTypeEnum.None
                End If
            End Get
        End Property

        ''' <summary>
        ''' Second-card counterpart of AuthDataType, hidden from XML. A card device yields a type
        ''' only when CardAuthSetting.CanUseCardType2 is True; otherwise control leaves the If and
        ''' reaches the final None. It has no ExtraCardType branch, so it never returns that member.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
            Get

                If Me.IsCard() Then

                    If Me.CardAuthSetting.CanUseCardType2 Then

                        If Me.CardAuthSetting.IsFelica2 Then

                            Return AuthDataTypeEnum.Felica

                        ElseIf Me.CardAuthSetting.IsMifare2 Then

                            Return AuthDataTypeEnum.Mifare

                        ElseIf Me.CardAuthSetting.IsHid2 Then

                            Return AuthDataTypeEnum.Hid

                            ' 1AL
                        ElseIf Me.CardAuthSetting.IsMifarePid2 Then

                            Return AuthDataTypeEnum.MifarePid
                            ' 1AL
                            ' 1AM
                        ElseIf Me.CardAuthSetting.IsLegicPid2 Then

                            Return AuthDataTypeEnum.LegicPid
                            ' 1AM
                        ElseIf Me.CardAuthSetting.IsSsfc2 Then

                            Return AuthDataTypeEnum.Ssfc

                        ElseIf Me.CardAuthSetting.IsFcfGeneral2 Then

                            Return AuthDataTypeEnum.FcfGeneral

                        ElseIf Me.CardAuthSetting.IsFcfCampus2 Then

                            Return AuthDataTypeEnum.FcfCampus
                            ' v5.2.1
                        ElseIf Me.CardAuthSetting.IsHidIClass2 Then

                            Return AuthDataTypeEnum.HidIClass
                            ' v5.2.1
                        ElseIf Me.CardAuthSetting.IsFelicaPrivate2 Then

                            Return AuthDataTypeEnum.FelicaPrivate


                        Else

                            Return AuthDataTypeEnum.None

                        End If

                    End If

                ElseIf Me.IsBiometric() Then

                    ' Checked after the card branch here but before it in AuthDataType. The order
                    ' makes no difference, because DeviceAuthMethod cannot equal both constants.
                    Return AuthDataTypeEnum.Biometric

                End If

                Return AuthDataTypeEnum.None

            End Get
        End Property

        ''' <summary>
        ''' The Nothing-or-empty guard comes first because calling Equals on a Nothing
        ''' DeviceAuthMethod would throw NullReferenceException. The match is ordinal, so
        ''' "biometricauth" returns False.
        ''' </summary>
        Public Function IsBiometric() As Boolean
            If Me.DeviceAuthMethod Is Nothing OrElse Me.DeviceAuthMethod.Equals("") Then
                Return False
            End If

            If Me.DeviceAuthMethod.Equals(DeviceAuthMethod_BiometricAuth) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' The guards run in order, and each returns False: first when this is not a card device,
        ''' then when CardAuthSetting is missing, then when CardType is Nothing or empty. Only after
        ''' that comes the exact CardType comparison, which would otherwise throw on Nothing.
        ''' IsMifare through IsFcfCampus repeat this chain with their own constant.
        ''' </summary>
        Function IsFelica() As Boolean
            If Not Me.IsCard() Then
                Return (False)
            End If

            If Me.CardAuthSetting Is Nothing Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType.Equals(CardType_Felica) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function


        Function IsMifare() As Boolean
            If Not Me.IsCard() Then
                Return (False)
            End If

            If Me.CardAuthSetting Is Nothing Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType.Equals(CardType_Mifare) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        Function IsHid() As Boolean
            If Not Me.IsCard() Then
                Return (False)
            End If

            If Me.CardAuthSetting Is Nothing Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType.Equals(CardType_Hid) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        ' 1AL
        Function IsMifarePid() As Boolean
            If Not Me.IsCard() Then
                Return (False)
            End If

            If Me.CardAuthSetting Is Nothing Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType.Equals(CardType_MifarePid) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function
        ' 1AL

        ' 1AM
        Function IsLegicPid() As Boolean
            If Not Me.IsCard() Then
                Return (False)
            End If

            If Me.CardAuthSetting Is Nothing Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType.Equals(CardType_LegicPid) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function
        ' 1AM

        ' v1.5.1 NFC Sony
        Function IsSsfc() As Boolean
            If Not Me.IsCard() Then
                Return (False)
            End If

            If Me.CardAuthSetting Is Nothing Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType.Equals(CardType_Ssfc) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        Function IsFcfGeneral() As Boolean
            If Not Me.IsCard() Then
                Return (False)
            End If

            If Me.CardAuthSetting Is Nothing Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType.Equals(CardType_FcfGeneral) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        Function IsFcfCampus() As Boolean
            If Not Me.IsCard() Then
                Return (False)
            End If

            If Me.CardAuthSetting Is Nothing Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType.Equals(CardType_FcfCampus) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function
        ' v1.5.1

        ' v5.2.1 HID iClass
        Function IsHidIClass() As Boolean
            ' Checks for a missing CardAuthSetting before IsCard rather than after, unlike the
            ' predicates above. Both guards return False, so the order does not change the result.
            If Me.CardAuthSetting Is Nothing Then Return False
            If Not Me.IsCard() Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType Is Nothing OrElse Me.CardAuthSetting.CardType.Equals("") Then
                Return (False)
            End If

            If Me.CardAuthSetting.CardType.Equals(CardType_HidIClass) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        ' v5.2.1

        Function IsCard() As Boolean
            ' A Nothing or empty method is rejected before the instance Equals call, which would
            ' throw on Nothing. Only the exact text "CardAuth" counts.
            If Me.DeviceAuthMethod Is Nothing OrElse Me.DeviceAuthMethod.Equals("") Then
                Return False
            End If

            If Me.DeviceAuthMethod.Equals(DeviceAuthMethod_CardAuth) Then
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        ''' Gives the same answer as IsCard for Nothing and empty values without an explicit guard.
        ''' Select Case compares with Visual Basic string comparison, which treats Nothing as an
        ''' empty string and follows the project's Option Compare setting, whereas IsCard always
        ''' compares ordinally.
        ''' </summary>
        Function IsCardAuth() As Boolean
            Select Case Me.DeviceAuthMethod
                Case DeviceAuthMethod_CardAuth
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

    End Class

End Namespace
