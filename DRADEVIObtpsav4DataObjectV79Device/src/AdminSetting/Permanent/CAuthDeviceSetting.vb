' Holds the device authentication settings that are serialized as the AuthDevice XML type. These
' are the authentication method text, the card, biometric and IccAuthenticatonSetting
' sub-settings, a print job store switch and a device name. The Is... functions test
' DeviceAuthMethod and the card type text against the constants declared here. AuthDataType and
' AuthDataCardType2 chain those tests, together with CardAuthSetting's own checks, into one
' AuthDataTypeEnum value, and the first test that matches decides. Each card check in this class
' first requires IsCard, so a card type only counts while the method is CardAuth. Copy and Equals
' walk all six fields and hand the sub-settings to their own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Serialized under the type name AuthDevice, so the class name does not appear in the XML.
    ''' </summary>
    <Xml.Serialization.XmlType("AuthDevice")>
    Public Class CAuthDeviceSetting

#Region "Fields"
        ''' <summary>
        ''' Empty by default, so IsCard and IsBiometric are both False on a new instance.
        ''' </summary>
        Private myDeviceAuthMethod As String = ""
        ''' <summary>
        ''' The sub-settings are created with the instance, so Copy and Equals can call into them on
        ''' a fresh object; assigning Nothing through a property makes those calls throw.
        ''' </summary>
        Private myCardAuthSetting As CCardAuthSetting = New CCardAuthSetting
        Private myBiometricAuthSetting As CBiometricAuthSetting = New CBiometricAuthSetting
        ''' <summary>
        ''' Starts as On, so IsPrinterJobStoreMode is True until it is set otherwise.
        ''' </summary>
        Private myPrinterJobStoreMode As String = "On"
        Private myLoadAuthDeviceName As String = ""
        Private myIccAuthenticatonSetting As CIccAuthenticationSetting = New CIccAuthenticationSetting

#End Region

#Region "Constant"
        'DeviceAuthMethod
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        ''' <summary>
        ''' DeviceAuthMethod is matched against these exactly and case-sensitively; any other value,
        ''' None included, makes both IsCard and IsBiometric False.
        ''' </summary>
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
        Public Const DeviceAuthMethod_None As String = "None"

        'CardType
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
        ''' <summary>
        ''' Pattern for numbered card type names: String.Format with 100 gives ExtraCardType_100.
        ''' The MIN and MAX constants give the range 100 to 255, and nothing in this class formats
        ''' or checks them.
        ''' </summary>
        Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"
        Public Const CardType_ExtraCardType_MIN As Integer = 100
        Public Const CardType_ExtraCardType_MAX As Integer = 255

        Public Const CardType_TouchCardCac As String = "TouchCardCac"
        Public Const CardType_TouchCardPiv As String = "TouchCardPiv"
        Public Const CardType_Android As String = "Android"
#End Region

#Region "Properties"
        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal value As String)
                myDeviceAuthMethod = value
            End Set
        End Property

        Public Property CardAuthSetting() As CCardAuthSetting
            Get
                Return myCardAuthSetting
            End Get
            Set(ByVal value As CCardAuthSetting)
                myCardAuthSetting = value
            End Set
        End Property

        Public Property BiometricAuthSetting() As CBiometricAuthSetting
            Get
                Return myBiometricAuthSetting
            End Get
            Set(ByVal value As CBiometricAuthSetting)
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

        Public Property LoadAuthDeviceName() As String
            Get
                Return myLoadAuthDeviceName
            End Get
            Set(ByVal value As String)
                myLoadAuthDeviceName = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsPrinterJobStoreMode() As Boolean
            Get
                ' Only the exact text On reads as True; Off, Nothing, or other text such as on
                ' reads as False.
                If myPrinterJobStoreMode = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = False Then
                    ' The setter writes only On or Off, so after any set the field holds one of
                    ' the two.
                    myPrinterJobStoreMode = "Off"
                Else
                    myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property

        Public Property IccAuthenticatonSetting() As CIccAuthenticationSetting
            Get
                Return myIccAuthenticatonSetting
            End Get
            Set(ByVal value As CIccAuthenticationSetting)
                myIccAuthenticatonSetting = value
            End Set
        End Property

        ' <summary>
        ' Get the type of Auth data
        ' </summary>
        Public Enum AuthDataTypeEnum
            ''' <summary>
            ''' Members take implicit values from 0 in declaration order, so Biometric is 0 and is
            ''' the value of an unset variable, None is 3 and ExtraCardType is 16. Inserting a
            ''' member shifts every later value.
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
            TouchCardCac
            TouchCardPiv
            Android
            ExtraCardType
        End Enum


        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                ' The checks run in a fixed order and the first True one decides. For example,
                ' method CardAuth with card type Mifare fails IsBiometric and IsFelica, passes
                ' IsMifare and yields Mifare.
                If Me.IsBiometric Then
                    Return AuthDataTypeEnum.Biometric
                End If

                If Me.IsFelica Then
                    Return AuthDataTypeEnum.Felica
                End If

                If Me.IsMifare Then
                    Return AuthDataTypeEnum.Mifare
                End If

                ' The Hid, MifarePid, LegicPid, Ssfc and Fcf entries call CardAuthSetting's
                ' members rather than this class's functions of the same names, so they do not
                ' pass through IsCard here. A Nothing CardAuthSetting throws at this point.
                If Me.CardAuthSetting.IsHid Then
                    Return AuthDataTypeEnum.Hid
                End If

                If Me.CardAuthSetting.IsMifarePid Then
                    Return AuthDataTypeEnum.MifarePid
                End If

                If Me.CardAuthSetting.IsLegicPid Then
                    Return AuthDataTypeEnum.LegicPid
                End If

                If Me.CardAuthSetting.IsSsfc Then
                    Return AuthDataTypeEnum.Ssfc
                End If

                If Me.CardAuthSetting.IsFcfGeneral Then
                    Return AuthDataTypeEnum.FcfGeneral
                End If

                If Me.CardAuthSetting.IsFcfCampus Then
                    Return AuthDataTypeEnum.FcfCampus
                End If

                ' HidIClass, Multiple and Android go back to this class's own checks, which
                ' require CardAuth.
                If Me.IsHidIClass Then
                    Return AuthDataTypeEnum.HidIClass
                End If

                If Me.IsMultiple Then
                    Return AuthDataTypeEnum.Multiple
                End If

                If Me.IsAndroid Then
                    Return AuthDataTypeEnum.Android
                End If

                ' The last four kinds come only from CardAuthSetting's checks.
                If Me.CardAuthSetting.IsFelicaPrivate Then
                    Return AuthDataTypeEnum.FelicaPrivate
                End If

                If Me.CardAuthSetting.IsTouchCardCac Then
                    Return AuthDataTypeEnum.TouchCardCac
                End If

                If Me.CardAuthSetting.IsTouchCardPiv Then
                    Return AuthDataTypeEnum.TouchCardPiv
                End If

                If Me.CardAuthSetting.IsExtraCardType Then
                    Return AuthDataTypeEnum.ExtraCardType
                End If

                ' Reached only when every check above is False, for example an empty
                ' DeviceAuthMethod while CardAuthSetting's checks also return False.
                Return AuthDataTypeEnum.None
            End Get
        End Property
        ' 
        ' <summary>
        ' Get the type of Auth 2nd data
        ' </summary>
        <XmlIgnore()>
        Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
            Get
                ' The second card type is looked up only for card authentication, and only when
                ' CardAuthSetting.CanUseCardType2 allows it; otherwise control falls through to
                ' the final None.
                If Me.IsCard Then
                    If Me.CardAuthSetting.CanUseCardType2 Then
                        ' Uses the same first-match order as AuthDataType, but every test is a
                        ' ...2 member of CardAuthSetting. ExtraCardType is not among the tests, so
                        ' this property never returns it.
                        If (Me.CardAuthSetting.IsFelica2) Then
                            Return AuthDataTypeEnum.Felica
                        End If

                        If (Me.CardAuthSetting.IsMifare2) Then
                            Return AuthDataTypeEnum.Mifare
                        End If

                        If (Me.CardAuthSetting.IsHid2) Then
                            Return AuthDataTypeEnum.Hid
                        End If

                        If Me.CardAuthSetting.IsMifarePid2 Then
                            Return AuthDataTypeEnum.MifarePid
                        End If

                        If Me.CardAuthSetting.IsLegicPid2 Then
                            Return AuthDataTypeEnum.LegicPid
                        End If

                        If Me.CardAuthSetting.IsSsfc2 Then
                            Return AuthDataTypeEnum.Ssfc
                        End If

                        If Me.CardAuthSetting.IsFcfGeneral2 Then
                            Return AuthDataTypeEnum.FcfGeneral
                        End If

                        If Me.CardAuthSetting.IsFcfCampus2 Then
                            Return AuthDataTypeEnum.FcfCampus
                        End If

                        If Me.CardAuthSetting.IsHidIClass2 Then
                            Return AuthDataTypeEnum.HidIClass
                        End If

                        If (Me.CardAuthSetting.IsMultiple2) Then
                            Return AuthDataTypeEnum.Multiple
                        End If

                        If (Me.CardAuthSetting.IsAndroid2) Then
                            Return AuthDataTypeEnum.Android
                        End If

                        If Me.CardAuthSetting.IsFelicaPrivate2 Then
                            Return AuthDataTypeEnum.FelicaPrivate
                        End If

                        If Me.CardAuthSetting.IsTouchCardCac2 Then
                            Return AuthDataTypeEnum.TouchCardCac
                        End If

                        If Me.CardAuthSetting.IsTouchCardPiv2 Then
                            Return AuthDataTypeEnum.TouchCardPiv
                        End If

                        Return AuthDataTypeEnum.None
                    End If
                ElseIf Me.IsBiometric Then
                    Return AuthDataTypeEnum.Biometric
                End If

                Return AuthDataTypeEnum.None
            End Get
        End Property

        Public Function IsBiometric() As Boolean
            ' Nothing or empty gives False; otherwise only the exact text BiometricAuth matches.
            If (Me.DeviceAuthMethod Is Nothing) OrElse ("".Equals(Me.DeviceAuthMethod)) Then
                Return False
            Else
                If (DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod)) Then
                    Return True
                End If

                Return False
            End If
        End Function

        Public Function IsFelica() As Boolean
            ' Every card-type function below follows one pattern. It returns False unless IsCard
            ' holds, and False when CardAuthSetting or its CardType is Nothing or empty. Otherwise
            ' it returns the result of an ordinal match against one constant, so CardType felica
            ' in lower case gives False.
            If (Not Me.IsCard) Then
                Return False
            Else
                If (Me.CardAuthSetting Is Nothing) Then
                    Return False
                Else
                    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                        Return False
                    Else
                        If (CardType_Felica.Equals(Me.CardAuthSetting.CardType)) Then
                            Return True
                        End If

                        Return False
                    End If
                End If
            End If
        End Function

        Public Function IsMifare() As Boolean
            If (Not Me.IsCard) Then
                Return False
            Else
                If (Me.CardAuthSetting Is Nothing) Then
                    Return False
                Else
                    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                        Return False
                    Else
                        If (CardType_Mifare.Equals(Me.CardAuthSetting.CardType)) Then
                            Return True
                        End If

                        Return False
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' This function and the ones after it, through IsAndroid, repeat the IsFelica pattern,
        ''' each with its own constant.
        ''' </summary>
        Public Function IsHid() As Boolean
            If (Not Me.IsCard) Then
                Return False
            Else
                If (Me.CardAuthSetting Is Nothing) Then
                    Return False
                Else
                    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                        Return False
                    Else
                        If (CardType_Hid.Equals(Me.CardAuthSetting.CardType)) Then
                            Return True
                        End If

                        Return False
                    End If
                End If
            End If
        End Function

        Public Function IsMifarePid() As Boolean
            If (Not Me.IsCard) Then
                Return False
            Else
                If (Me.CardAuthSetting Is Nothing) Then
                    Return False
                Else
                    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                        Return False
                    Else
                        If (CardType_MifarePid.Equals(Me.CardAuthSetting.CardType)) Then
                            Return True
                        End If

                        Return False
                    End If
                End If
            End If
        End Function

        Public Function IsLegicPid() As Boolean
            If (Not Me.IsCard) Then
                Return False
            Else
                If (Me.CardAuthSetting Is Nothing) Then
                    Return False
                Else

                    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                        Return False
                    Else
                        If (CardType_LegicPid.Equals(Me.CardAuthSetting.CardType)) Then
                            Return True
                        End If

                        Return False
                    End If
                End If
            End If
        End Function

        Public Function IsSsfc() As Boolean
            If (Not Me.IsCard) Then
                Return False
            Else
                If (Me.CardAuthSetting Is Nothing) Then
                    Return False
                Else
                    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                        Return False
                    Else
                        If (CardType_Ssfc.Equals(Me.CardAuthSetting.CardType)) Then
                            Return True
                        End If

                        Return False
                    End If
                End If
            End If
        End Function

        Public Function IsFcfGeneral() As Boolean
            If (Not Me.IsCard) Then
                Return False
            Else
                If (Me.CardAuthSetting Is Nothing) Then
                    Return False
                Else
                    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                        Return False
                    Else
                        If (CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType)) Then
                            Return True
                        End If

                        Return False
                    End If
                End If
            End If
        End Function

        Public Function IsFcfCampus() As Boolean
            If (Not Me.IsCard) Then
                Return False
            Else
                If (Me.CardAuthSetting Is Nothing) Then
                    Return False
                Else
                    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                        Return False
                    Else
                        If (CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType)) Then
                            Return True
                        End If

                        Return False
                    End If
                End If
            End If
        End Function

        Public Function IsHidIClass() As Boolean
            ' Checks CardAuthSetting before IsCard, the reverse of the other card checks; the
            ' result is the same either way.
            If Me.CardAuthSetting Is Nothing Then Return False
            If (Not Me.IsCard) Then
                Return False
            Else
                If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                    Return False
                Else
                    If (CardType_HidIClass.Equals(Me.CardAuthSetting.CardType)) Then
                        Return True
                    End If

                    Return False
                End If
            End If
        End Function

        Public Function IsMultiple() As Boolean
            If (Not Me.IsCard) Then
                Return False
            Else
                If (Me.CardAuthSetting Is Nothing) Then
                    Return False
                Else
                    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                        Return False
                    Else
                        If (CardType_Multiple.Equals(Me.CardAuthSetting.CardType)) Then
                            Return True
                        End If

                        Return False
                    End If
                End If
            End If
        End Function

        Public Function IsAndroid() As Boolean
            If (Not Me.IsCard) Then
                Return False
            Else
                If (Me.CardAuthSetting Is Nothing) Then
                    Return False
                Else
                    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
                        Return False
                    Else
                        If (CardType_Android.Equals(Me.CardAuthSetting.CardType)) Then
                            Return True
                        End If

                        Return False
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Gate for every card check in this class: True only for the exact text CardAuth.
        ''' </summary>
        Public Function IsCard() As Boolean
            If (Me.DeviceAuthMethod Is Nothing) OrElse ("".Equals(Me.DeviceAuthMethod)) Then
                Return False
            Else
                If (DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod)) Then
                    Return True
                End If

                Return False
            End If
        End Function
        ' 
        ' <summary>
        ' Check Card Auth
        ' </summary>
        '''<history>
        ''' 2015/12/25 #395 FT207が投入不可 項目を追加
        ' </history>
        Public Function IsCardAuth() As Boolean
            ' Agrees with IsCard for the text CardAuth. Select Case uses VB string comparison, so
            ' a Nothing method counts as empty and falls to False, and letter case follows the
            ' file's Option Compare setting.
            Select Case DeviceAuthMethod
                Case DeviceAuthMethod_CardAuth
                    Return True
            End Select
            Return False
        End Function

#End Region

#Region "Copy"
        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>Object</returns>
        Public Function Copy() As CAuthDeviceSetting
            Dim cTarget As New CAuthDeviceSetting
            With cTarget
                .DeviceAuthMethod = DeviceAuthMethod
                ' Sub-settings are copied through their own Copy, so none may be Nothing. The
                ' strings are assigned directly, which suffices because .NET strings cannot be
                ' changed in place.
                .CardAuthSetting = CardAuthSetting.Copy
                .BiometricAuthSetting = BiometricAuthSetting.Copy
                .PrinterJobStoreMode = PrinterJobStoreMode
                .LoadAuthDeviceName = LoadAuthDeviceName
                .IccAuthenticatonSetting = IccAuthenticatonSetting.Copy
            End With
            Return cTarget
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 内部の値が異なっている場合はNot Equal
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>True/False</returns>
        Public Overloads Function Equals(objInfo As CAuthDeviceSetting) As Boolean
            ' objInfo must not be Nothing. This instance's DeviceAuthMethod and
            ' PrinterJobStoreMode must not be Nothing either, because their Equals is called on
            ' them.
            Dim cAuth As CAuthDeviceSetting = objInfo

            If Not DeviceAuthMethod.Equals(cAuth.DeviceAuthMethod) Then Return False
            ' Each sub-setting is compared by its own Equals, so those classes decide what counts
            ' as a difference there.
            If Not CardAuthSetting.Equals(cAuth.CardAuthSetting) Then Return False
            If Not BiometricAuthSetting.Equals(cAuth.BiometricAuthSetting) Then Return False
            If Not PrinterJobStoreMode.Equals(cAuth.PrinterJobStoreMode) Then Return False
            ' The shared String.Equals lets either side be Nothing: two Nothing names count as
            ' equal, while Nothing against an empty name counts as different.
            If Not String.Equals(LoadAuthDeviceName, cAuth.LoadAuthDeviceName) Then Return False
            If Not IccAuthenticatonSetting.Equals(cAuth.IccAuthenticatonSetting) Then Return False

            ' Clearing the local only drops this method's reference; objInfo itself is unchanged.
            cAuth = Nothing
            Return True
        End Function
#End Region

    End Class
End Namespace
