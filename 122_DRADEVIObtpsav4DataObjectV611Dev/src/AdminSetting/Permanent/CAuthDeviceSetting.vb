' Describes how a device authenticates users, by card, by biometrics or not at all, together with
' card, biometric and IC card sub-settings, a print job store switch and a device name. It is
' serialized under the XML type name AuthDevice. The card-type check functions compare
' DeviceAuthMethod and CardAuthSetting.CardType against the text constants here, and each returns
' False unless card authentication is selected and a card type is set. AuthDataType and
' AuthDataCardType2 fold such checks into one enum value by testing in a fixed order and returning
' the first match. Copy builds a new object from the stored values and nested copies, and Equals
' compares stored values, stopping at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
<XmlType(TypeName:="AuthDevice")> _
Public Class CAuthDeviceSetting

#Region "Constant Value"
  ''' <summary>
  ''' IsCard and IsBiometric match DeviceAuthMethod exactly against these texts, and IsCardAuth
  ''' matches it through Select Case.
  ''' </summary>
  Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
  Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
  Public Const DeviceAuthMethod_None As String = "None"

  ''' <summary>
  ''' The card-type functions compare CardAuthSetting.CardType against these texts exactly. For
  ''' example, "HidIClass" never satisfies IsHid, because the match is on the whole string, not a
  ''' prefix.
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
  ''' <summary>
  ''' Composite format for extra card types. String.Format with a number from the MIN to MAX
  ''' constants below, such as 100, gives "ExtraCardType_100".
  ''' </summary>
  Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"
  Public Const CardType_ExtraCardType_MIN As Integer = 100
  Public Const CardType_ExtraCardType_MAX As Integer = 255
  Public Const CardType_TouchCardCac As String = "TouchCardCac"
  Public Const CardType_TouchCardPiv As String = "TouchCardPiv"
  Public Const CardType_Android As String = "Android"

#End Region

  ''' <summary>
  ''' Starts empty, which IsCard and IsBiometric treat the same as Nothing, so both return False
  ''' until a method is set.
  ''' </summary>
  Private myDeviceAuthMethod As String = ""
  Public Property DeviceAuthMethod() As String
    Get
      Return Me.myDeviceAuthMethod
    End Get
    Set(ByVal Value As String)
      Me.myDeviceAuthMethod = Value
    End Set
  End Property

  ''' <summary>
  ''' Created when the object is, so the card checks and Copy have an instance to use. If it is set
  ''' to Nothing, the card-type functions return False.
  ''' </summary>
  Private myCardAuthSetting As New CCardAuthSetting
  Public Property CardAuthSetting() As CCardAuthSetting
    Get
      Return Me.myCardAuthSetting
    End Get
    Set(ByVal Value As CCardAuthSetting)
      Me.myCardAuthSetting = Value
    End Set
  End Property

  Private myBiometricAuthSetting As New CBiometricAuthSetting
  Public Property BiometricAuthSetting() As CBiometricAuthSetting
    Get
      Return Me.myBiometricAuthSetting
    End Get
    Set(ByVal Value As CBiometricAuthSetting)
      Me.myBiometricAuthSetting = Value
    End Set
  End Property

  ''' <summary>
  ''' Stored as "On" or "Off" text. IsPrinterJobStoreMode is the Boolean view.
  ''' </summary>
  Private myPrinterJobStoreMode As String = "On"
  Public Property PrinterJobStoreMode() As String
    Get
      Return Me.myPrinterJobStoreMode
    End Get
    Set(ByVal Value As String)
      Me.myPrinterJobStoreMode = Value
    End Set
  End Property

  Private myLoadAuthDeviceName As String = ""
  Public Property LoadAuthDeviceName() As String
    Get
      Return Me.myLoadAuthDeviceName
    End Get
    Set(ByVal Value As String)
      Me.myLoadAuthDeviceName = Value
    End Set
  End Property

  Private myIccAuthenticatonSetting As New Parameter.CIccAuthenticationSetting
  ''' <summary>
  ''' Iccカード設定情報
  ''' </summary>
  Public Property IccAuthenticatonSetting() As Parameter.CIccAuthenticationSetting
    Get
      Return Me.myIccAuthenticatonSetting
    End Get
    Set(ByVal Value As Parameter.CIccAuthenticationSetting)
      Me.myIccAuthenticatonSetting = Value
    End Set
  End Property

  ''' <summary>
  ''' Each nested setting is replaced by the result of its own Copy, so the copy does not hold these
  ''' same sub-setting instances.
  ''' </summary>
  Public Function Copy() As CAuthDeviceSetting
    Dim copyobj As New CAuthDeviceSetting

    With copyobj
      .DeviceAuthMethod = Me.DeviceAuthMethod

      .CardAuthSetting = Me.CardAuthSetting.Copy()
      .BiometricAuthSetting = Me.BiometricAuthSetting.Copy()

      .PrinterJobStoreMode = Me.PrinterJobStoreMode
      .LoadAuthDeviceName = Me.LoadAuthDeviceName
      .IccAuthenticatonSetting = Me.IccAuthenticatonSetting.Copy()
    End With

    Return copyobj

  End Function

  ''' <summary>
  ''' Stops at the first difference. Me.DeviceAuthMethod.Equals throws if this object's value is
  ''' Nothing. The shared String.Equals used for LoadAuthDeviceName treats two Nothing values as
  ''' equal and Nothing against any text as unequal, without throwing.
  ''' </summary>
  Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
    With objInfo
      If Not Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) Then Return False

      If Not (Me.CardAuthSetting.Equals(.CardAuthSetting)) Then Return False
      If Not (Me.BiometricAuthSetting.Equals(.BiometricAuthSetting)) Then Return False

      If Not Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) Then Return False
      If Not String.Equals(Me.LoadAuthDeviceName, .LoadAuthDeviceName) Then Return False
    End With

    Return True

  End Function

  <XmlIgnore()> _
  Public Property IsPrinterJobStoreMode() As Boolean
    Get
      ' Under the default binary comparison, only the exact "On" reads as True. Values such as
      ' "on", "Off" or an empty string read as False.
      Return Me.myPrinterJobStoreMode = "On"
    End Get
    Set(value As Boolean)
      If value = False Then
        Me.myPrinterJobStoreMode = "Off"
      Else
        Me.myPrinterJobStoreMode = "On"
      End If
    End Set
  End Property

#Region "Enum Define"
  ''' <summary>
  ''' Result values for AuthDataType and AuthDataCardType2. Biometric and None describe the method
  ''' and the rest name a card type. FelicaPrivate and ExtraCardType have no matching CardType_ text
  ''' constant in this class.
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
    Multiple
    FelicaPrivate
    TouchCardCac
    TouchCardPiv
    Android
    ExtraCardType
  End Enum
#End Region
  ''' <summary>
  ''' Tests in a fixed order and returns the first check that is true, so when several checks are
  ''' true the earlier one wins. Biometric is tested first: DeviceAuthMethod "BiometricAuth" gives
  ''' Biometric whatever the card settings hold. Felica, Mifare, HidIClass, Multiple and Android
  ''' come from this class's functions, which require card authentication. The other steps call
  ''' CardAuthSetting's own checks. When nothing matches, the result is None.
  ''' </summary>
  Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
    Get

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
        Return AuthDataTypeEnum.HidIClass
      ElseIf Me.IsMultiple = True Then
        Return AuthDataTypeEnum.Multiple
      ElseIf Me.IsAndroid = True Then
        Return AuthDataTypeEnum.Android
      ElseIf Me.CardAuthSetting.IsFelicaPrivate = True Then
        Return AuthDataTypeEnum.FelicaPrivate
      ElseIf (Me.CardAuthSetting.IsTouchCardCac = True) Then
        Return AuthDataTypeEnum.TouchCardCac
      ElseIf (Me.CardAuthSetting.IsTouchCardPiv = True) Then
        Return AuthDataTypeEnum.TouchCardPiv
      ElseIf (Me.CardAuthSetting.IsExtraCardType()) Then
        Return AuthDataTypeEnum.ExtraCardType
      Else
        Return AuthDataTypeEnum.None
      End If

    End Get
  End Property

  ''' <summary>
  ''' We can get current card type 2
  ''' </summary>
  <XmlIgnore()> _
  Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
    Get
      ' Reports the second card type only when card authentication is selected and CanUseCardType2
      ' is true. Card authentication without CanUseCardType2, or with none of the listed checks
      ' true, falls through to None. ExtraCardType is never returned here, unlike in AuthDataType.
      If Me.IsCard Then
        If Me.CardAuthSetting.CanUseCardType2 Then
          If Me.CardAuthSetting.IsFelica2 Then Return AuthDataTypeEnum.Felica
          If Me.CardAuthSetting.IsMifare2 Then Return AuthDataTypeEnum.Mifare
          If Me.CardAuthSetting.IsHid2 Then Return AuthDataTypeEnum.Hid
          If Me.CardAuthSetting.IsMifarePid2 Then Return AuthDataTypeEnum.MifarePid
          If Me.CardAuthSetting.IsLegicPid2 Then Return AuthDataTypeEnum.LegicPid
          If Me.CardAuthSetting.IsSsfc2 Then Return AuthDataTypeEnum.Ssfc
          If Me.CardAuthSetting.IsFcfGeneral2 Then Return AuthDataTypeEnum.FcfGeneral
          If Me.CardAuthSetting.IsFcfCampus2 Then Return AuthDataTypeEnum.FcfCampus
          If Me.CardAuthSetting.IsHidIClass2 Then Return AuthDataTypeEnum.HidIClass
          If Me.CardAuthSetting.IsMultiple2 Then Return AuthDataTypeEnum.Multiple
          If Me.CardAuthSetting.IsAndroid2 Then Return AuthDataTypeEnum.Android
          If Me.CardAuthSetting.IsFelicaPrivate2 Then Return AuthDataTypeEnum.FelicaPrivate
          If Me.CardAuthSetting.IsTouchCardCac2 Then Return AuthDataTypeEnum.TouchCardCac
          If Me.CardAuthSetting.IsTouchCardPiv2 Then Return AuthDataTypeEnum.TouchCardPiv
        End If
      ElseIf Me.IsBiometric Then
        ' Reached only when the method is not card authentication. For example, DeviceAuthMethod
        ' "BiometricAuth" gives Biometric, and "None" falls through to None.
        Return AuthDataTypeEnum.Biometric
      End If

      Return AuthDataTypeEnum.None
    End Get
  End Property

  ''' <summary>
  ''' Returns False for a Nothing or empty DeviceAuthMethod before comparing. Otherwise it is True
  ''' only for the exact, case-sensitive text "BiometricAuth".
  ''' </summary>
  Public Function IsBiometric() As Boolean
    If (Me.DeviceAuthMethod Is Nothing) OrElse ("".Equals(Me.DeviceAuthMethod)) Then
      Return False
    End If

    If DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod) = True Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Pattern shared by the card-type functions below: require card authentication, a
  ''' CardAuthSetting instance and a non-empty CardType, then compare CardType ordinally with one
  ''' constant. For example, DeviceAuthMethod "CardAuth" with CardType "Felica" gives True. CardType
  ''' "felica", or DeviceAuthMethod "None", gives False.
  ''' </summary>
  Public Function IsFelica() As Boolean
    If Not Me.IsCard Then Return False
    If Me.CardAuthSetting Is Nothing Then Return False
    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
      Return False
    End If

    If CardType_Felica.Equals(Me.CardAuthSetting.CardType) = True Then
      Return True
    Else
      Return False
    End If
  End Function

  Public Function IsMifare() As Boolean
    If Not Me.IsCard Then Return False
    If Me.CardAuthSetting Is Nothing Then Return False
    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
      Return False
    End If

    If CardType_Mifare.Equals(Me.CardAuthSetting.CardType) = True Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' AuthDataType does not call this function for Hid. It asks CardAuthSetting.IsHid instead, and
  ''' does the same for MifarePid, LegicPid, Ssfc, FcfGeneral and FcfCampus.
  ''' </summary>
  Public Function IsHid() As Boolean
    If Not Me.IsCard Then Return False
    If Me.CardAuthSetting Is Nothing Then Return False
    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
      Return False
    End If

    If CardType_Hid.Equals(Me.CardAuthSetting.CardType) = True Then
      Return True
    Else
      Return False
    End If

  End Function

  Public Function IsMifarePid() As Boolean
    If Not Me.IsCard Then Return False
    If Me.CardAuthSetting Is Nothing Then Return False
    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
      Return False
    End If

    If CardType_MifarePid.Equals(Me.CardAuthSetting.CardType) = True Then
      Return True
    Else
      Return False
    End If
  End Function

  Public Function IsLegicPid() As Boolean
    If Not Me.IsCard Then Return False
    If Me.CardAuthSetting Is Nothing Then Return False
    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
      Return False
    End If

    If CardType_LegicPid.Equals(Me.CardAuthSetting.CardType) = True Then
      Return True
    Else
      Return False
    End If
  End Function

  Public Function IsSsfc() As Boolean
    If Not Me.IsCard Then Return False
    If Me.CardAuthSetting Is Nothing Then Return False
    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
      Return False
    End If

    If CardType_Ssfc.Equals(Me.CardAuthSetting.CardType) = True Then
      Return True
    Else
      Return False
    End If
  End Function

  Public Function IsFcfGeneral() As Boolean
    If Not Me.IsCard Then Return False
    If Me.CardAuthSetting Is Nothing Then Return False
    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
      Return False
    End If

    If CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType) = True Then
      Return True
    Else
      Return False
    End If
  End Function

  Public Function IsFcfCampus() As Boolean
    If Not Me.IsCard Then Return False
    If Me.CardAuthSetting Is Nothing Then Return False
    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
      Return False
    End If

    If CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType) = True Then
      Return True
    Else
      Return False
    End If
  End Function

  Public Function IsHidIClass() As Boolean
    If Not Me.IsCard Then Return False
    If Me.CardAuthSetting Is Nothing Then Return False
    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
      Return False
    End If

    If CardType_HidIClass.Equals(Me.CardAuthSetting.CardType) = True Then
      Return True
    Else
      Return False
    End If
  End Function

  Public Function IsMultiple() As Boolean
    If Not Me.IsCard Then Return False
    If Me.CardAuthSetting Is Nothing Then Return False
    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
      Return False
    End If

    If CardType_Multiple.Equals(Me.CardAuthSetting.CardType) = True Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Performs the same checks as the functions above but returns the comparison result directly.
  ''' </summary>
  Public Function IsAndroid() As Boolean
    If Not Me.IsCard Then Return False
    If Me.CardAuthSetting Is Nothing Then Return False
    If (Me.CardAuthSetting.CardType Is Nothing) OrElse ("".Equals(Me.CardAuthSetting.CardType)) Then
      Return False
    End If

    Return CardType_Android.Equals(Me.CardAuthSetting.CardType)
  End Function

  ''' <summary>
  ''' Every card-type function calls this first. It returns False for a Nothing or empty method and
  ''' otherwise requires exactly "CardAuth".
  ''' </summary>
  Public Function IsCard() As Boolean
    If (Me.DeviceAuthMethod Is Nothing) OrElse ("".Equals(Me.DeviceAuthMethod)) Then
      Return False
    End If

    If DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod) = True Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Answers the same question as IsCard. Select Case uses Visual Basic string comparison, which
  ''' treats Nothing as an empty string, so no null check is needed. Under Option Compare Text it
  ''' would also accept a different letter case.
  ''' </summary>
  Public Function IsCardAuth() As Boolean
    Dim ret As Boolean = False

    Select Case Me.DeviceAuthMethod
      Case DeviceAuthMethod_CardAuth
        ret = True
    End Select

    Return ret
  End Function

End Class
End Namespace
