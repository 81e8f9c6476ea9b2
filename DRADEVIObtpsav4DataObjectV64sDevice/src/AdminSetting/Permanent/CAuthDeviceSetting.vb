' Holds the device-authentication choice: a method string, nested card and biometric setting
' objects, a job-store On/Off string and a load-priority string, serialized under the XML type
' name AuthDevice. IsCard and IsBiometric test DeviceAuthMethod. Each card predicate first
' requires IsCard and then needs CardAuthSetting.CardType to match one CardType constant exactly.
' AuthDataType and AuthDataCardType2 fold these predicates, together with predicates on
' CCardAuthSetting itself, into one AuthDataTypeEnum value, where the first match wins. Copy and
' Equals give value semantics over the five stored members.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
''' <summary>
''' 機器認証設定クラス
''' </summary>
''' <remarks></remarks>
<XmlType("AuthDevice")> _
Public Class CAuthDeviceSetting

#Region "Const"

    ''' <summary>
    ''' These are the DeviceAuthMethod values. IsCard and IsBiometric match them with ordinal,
    ''' case-sensitive String.Equals. DeviceAuthMethod_None matches neither, so in every predicate
    ''' here it behaves like the empty default.
    ''' </summary>
    Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
    Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
    Public Const DeviceAuthMethod_None As String = "None"

    ''' <summary>
    ''' The card predicates below compare these values with CardAuthSetting.CardType exactly, so
    ''' "felica" matches none of them.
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
    ''' This is a composite format for numbered extra card types:
    ''' String.Format(CardType_ExtraCardTypeFormat, 100) gives "ExtraCardType_100". The MIN and MAX
    ''' constants set the number range at 100 through 255.
    ''' </summary>
    Public Const CardType_ExtraCardTypeFormat As String = "ExtraCardType_{0}"
    Public Const CardType_ExtraCardType_MIN As Integer = 100
    Public Const CardType_ExtraCardType_MAX As Integer = 255
    Public Const CardType_TouchCardCac As String = "TouchCardCac"
    Public Const CardType_TouchCardPiv As String = "TouchCardPiv"
    Public Const CardType_Android As String = "Android"

#End Region

#Region "Property"

    ''' <summary>
    ''' 機器認証方式
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DeviceAuthMethod() As String
        Get
            ' IsCard, IsBiometric and IsCardAuth read DeviceAuthMethod on every call and nothing
            ' is cached, so setting it changes AuthDataType at once.
            Return Me.myDeviceAuthMethod
        End Get
        Set(ByVal value As String)
            Me.myDeviceAuthMethod = value
        End Set
    End Property

    ''' <summary>
    ''' カード認証設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CardAuthSetting() As Parameter.CCardAuthSetting
        Get
            ' Several callers use CardAuthSetting without a Nothing check: AuthDataType once its
            ' first three branches fail, AuthDataCardType2, Copy and Equals. Only this class's
            ' card predicates return False on Nothing.
            Return Me.myCardAuthSetting
        End Get
        Set(ByVal value As Parameter.CCardAuthSetting)
            Me.myCardAuthSetting = value
        End Set
    End Property

    ''' <summary>
    ''' バイオメトリクス認証設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Property BiometricAuthSetting() As Parameter.CBiometricAuthSetting
        Get
            ' This class only copies and compares BiometricAuthSetting. Biometric mode is decided
            ' from DeviceAuthMethod alone.
            Return Me.myBiometricAuthSetting
        End Get
        Set(ByVal value As Parameter.CBiometricAuthSetting)
            Me.myBiometricAuthSetting = value
        End Set
    End Property

    ''' <summary>
    ''' Printer保存ジョブ使用設定
    ''' </summary>
    ''' <value>On|Off</value>
    ''' <returns>On|Off</returns>
    ''' <remarks></remarks>
    Public Property PrinterJobStoreMode() As String
        Get
            ' This is the raw On/Off string. IsPrinterJobStoreMode is a Boolean view over the same
            ' field, so either property changes it.
            Return Me.myPrinterJobStoreMode
        End Get
        Set(ByVal value As String)
            Me.myPrinterJobStoreMode = value
        End Set
    End Property

    ''' <summary>
    ''' 認証デバイスロード優先設定(製&認用)
    ''' </summary>
    ''' <value>LoadPriority|PaperSide</value>
    ''' <returns>LoadPriority|PaperSide</returns>
    ''' <remarks></remarks>
    Public Property LoadAuthDeviceName() As String
        Get
            ' This value may be Nothing without harm to Equals, which compares it with the shared
            ' String.Equals.
            Return Me.myLoadAuthDeviceName
        End Get
        Set(ByVal value As String)
            Me.myLoadAuthDeviceName = value
        End Set
    End Property

#End Region

#Region "Construct"

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' The empty method string makes IsCard and IsBiometric both False. A new instance
        ' therefore reports None from AuthDataCardType2 and leaves AuthDataType to the
        ' CCardAuthSetting checks.
        Me.myDeviceAuthMethod = ""
        Me.myCardAuthSetting = New Parameter.CCardAuthSetting
        Me.myBiometricAuthSetting = New Parameter.CBiometricAuthSetting
        ' Job storing starts as "On", so IsPrinterJobStoreMode reads True until it is changed.
        Me.myPrinterJobStoreMode = "On"
        myLoadAuthDeviceName = ""
    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' 項目をコピーする
    ''' </summary>
    ''' <returns>コピーしたCAuthDeviceSetting</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAuthDeviceSetting
        ' Every member set by the constructor is overwritten below, including the fresh nested
        ' objects.
        Dim newObj As New CAuthDeviceSetting

        With newObj
            .DeviceAuthMethod = Me.DeviceAuthMethod
            ' The nested settings come from their own Copy methods. Strings are assigned directly,
            ' because a .NET string cannot be changed through a shared reference.
            .CardAuthSetting = Me.CardAuthSetting.Copy
            .BiometricAuthSetting = Me.BiometricAuthSetting.Copy
            .PrinterJobStoreMode = Me.PrinterJobStoreMode
            .LoadAuthDeviceName = Me.LoadAuthDeviceName
        End With

        Return newObj
    End Function

    ''' <summary>
    ''' CAuthDeviceSettingの情報を比較する
    ''' </summary>
    ''' <param name="objInfo">比較するCAuthDeviceSetting</param>
    ''' <returns>同じ場合True、異なる場合False</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
        ' objInfo must not be Nothing. Me's DeviceAuthMethod, CardAuthSetting,
        ' BiometricAuthSetting and PrinterJobStoreMode must be set, since each is the target of an
        ' instance Equals call. Members are compared in declaration order, and the first
        ' difference returns False.
        With objInfo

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

            ' Unlike the instance calls above, the shared String.Equals treats two Nothing values
            ' as equal, and Nothing and "" as different.
            If String.Equals(Me.LoadAuthDeviceName, .LoadAuthDeviceName) = False Then
                Return False
            End If

        End With

        Return True
    End Function

#End Region

#Region "CheckMethod"

    ''' <summary>
    ''' Printer保存ジョブ使用設定
    ''' </summary>
    ''' <value>True:使用する/False:使用しない</value>
    ''' <returns>True:使用する/False:使用しない</returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsPrinterJobStoreMode() As Boolean
        Get
            ' VB's = on strings treats Nothing as empty and follows Option Compare. Nothing, ""
            ' and "Off" therefore all give False, and only "On" gives True.
            If Me.myPrinterJobStoreMode = "On" Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Only the two canonical strings are written, so after any set PrinterJobStoreMode is
            ' exactly "On" or "Off".
            If value = False Then
                Me.myPrinterJobStoreMode = "Off"
            Else
                Me.myPrinterJobStoreMode = "On"
            End If
        End Set
    End Property

    ''' <summary>
    ''' 認証データ種別
    ''' </summary>
    ''' <returns>認証データ種別</returns>
    ''' <remarks></remarks>
    Public Enum AuthDataTypeEnum
        ''' <summary>
        ''' The members take implicit values 0 through 16 in declaration order, so Biometric is 0
        ''' and None is 3. A default-initialized AuthDataTypeEnum is therefore Biometric, and
        ''' inserting a member shifts every later value.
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

    ''' <summary>
    ''' 認証データ種別
    ''' </summary>
    ''' <returns>認証データ種別</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
        Get

            ' The first match wins, and Biometric is tested first, so the method "BiometricAuth"
            ' gives Biometric whatever CardType holds. Example: method "CardAuth" with CardType
            ' "Mifare" fails IsBiometric and IsFelica, then IsMifare returns True, so the result
            ' is Mifare.
            If Me.IsBiometric = True Then
                Return AuthDataTypeEnum.Biometric
            ElseIf Me.IsFelica = True Then
                Return AuthDataTypeEnum.Felica
            ElseIf Me.IsMifare = True Then
                Return AuthDataTypeEnum.Mifare
            ElseIf Me.CardAuthSetting.IsHid = True Then
                ' This branch and those through FcfCampus call CCardAuthSetting's own predicates,
                ' not this class's IsHid and its siblings. They are not gated by IsCard here, and
                ' CardAuthSetting must not be Nothing once they are reached.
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
                ' HidIClass, Multiple and Android go back to this class's IsCard-gated predicates,
                ' which return False when CardAuthSetting is Nothing.
                Return AuthDataTypeEnum.HidIClass
            ElseIf Me.IsMultiple = True Then
                Return AuthDataTypeEnum.Multiple
            ElseIf Me.IsAndroid = True Then
                Return AuthDataTypeEnum.Android
            ElseIf Me.CardAuthSetting.IsFelicaPrivate = True Then
                ' The FelicaPrivate, TouchCard and ExtraCardType checks again go to
                ' CCardAuthSetting.
                Return AuthDataTypeEnum.FelicaPrivate
            ElseIf Me.CardAuthSetting.IsTouchCardCac = True Then
                Return AuthDataTypeEnum.TouchCardCac
            ElseIf Me.CardAuthSetting.IsTouchCardPiv = True Then
                Return AuthDataTypeEnum.TouchCardPiv
            ElseIf Me.CardAuthSetting.IsExtraCardType() = True Then
                Return AuthDataTypeEnum.ExtraCardType
            Else
                ' This is reached when no branch matched, for example with DeviceAuthMethod "" and
                ' CCardAuthSetting predicates that all return False.
                Return AuthDataTypeEnum.None
            End If
        End Get
    End Property

    ''' <summary>
    ''' カード認証使用時、第二認証で選択したカード種別または
    ''' バイオメトリクス認証使用時、None
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
        Get
            ' Only card authentication reads a second card type. If CanUseCardType2 is False, or
            ' no second-type predicate matches, control falls through to None at the end.
            If Me.IsCard Then
                If Me.CardAuthSetting.CanUseCardType2 Then
                    ' The second type is tested in the same order as AuthDataType's card branches,
                    ' through CCardAuthSetting predicates whose names end in 2. There is no
                    ' ExtraCardType step.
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
                    ElseIf Me.CardAuthSetting.IsAndroid2 Then
                        Return AuthDataTypeEnum.Android
                    ElseIf Me.CardAuthSetting.IsFelicaPrivate2 Then
                        Return AuthDataTypeEnum.FelicaPrivate
                    ElseIf Me.CardAuthSetting.IsTouchCardCac2 Then
                        Return AuthDataTypeEnum.TouchCardCac
                    ElseIf Me.CardAuthSetting.IsTouchCardPiv2 Then
                        Return AuthDataTypeEnum.TouchCardPiv
                    End If
                End If
            Else
                ' Outside card mode the result is Biometric for "BiometricAuth" and None for any
                ' other method, including "" and "None".
                If Me.IsBiometric Then
                    Return AuthDataTypeEnum.Biometric
                End If
            End If
            Return AuthDataTypeEnum.None

        End Get
    End Property

    ''' <summary>
    ''' バイオメトリクス認証かどうか
    ''' </summary>
    ''' <value>True:バイオメトリクス認証/False:以外</value>
    ''' <returns>True:バイオメトリクス認証/False:以外</returns>
    ''' <remarks></remarks>
    Public Function IsBiometric() As Boolean
        ' The Nothing and empty checks only end the call early, since the final ordinal Equals
        ' would give False for both anyway. The result is True exactly when DeviceAuthMethod is
        ' "BiometricAuth" with that casing.
        If Me.DeviceAuthMethod Is Nothing Then
            Return False
        Else
            If "".Equals(Me.DeviceAuthMethod) Then
                Return False
            Else
                If DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' The card predicates share one shape. IsCard must hold, CardAuthSetting and its CardType must
    ''' be non-Nothing and non-empty, and CardType must equal the constant exactly. Example: method
    ''' "BiometricAuth" with CardType "Felica" returns False at the first step.
    ''' </summary>
    Public Function IsFelica() As Boolean
        If Not Me.IsCard Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If

        If Me.CardAuthSetting.CardType Is Nothing Then
            Return False
        Else
            If "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            Else
                If CardType_Felica.Equals(Me.CardAuthSetting.CardType) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' The gate order is the same as IsFelica, matching CardType_Mifare.
    ''' </summary>
    Public Function IsMifare() As Boolean
        If Not Me.IsCard Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If

        If Me.CardAuthSetting.CardType Is Nothing Then
            Return False
        Else
            If "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            Else
                If CardType_Mifare.Equals(Me.CardAuthSetting.CardType) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' This is gated by IsCard like its siblings. AuthDataType does not call it and calls
    ''' CCardAuthSetting.IsHid instead.
    ''' </summary>
    Public Function IsHid() As Boolean
        If Not Me.IsCard Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If

        If Me.CardAuthSetting.CardType Is Nothing Then
            Return False
        Else
            If "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            Else
                If CardType_Hid.Equals(Me.CardAuthSetting.CardType) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' It matches CardType_MifarePid. AuthDataType uses CCardAuthSetting.IsMifarePid, not this
    ''' method.
    ''' </summary>
    Public Function IsMifarePid() As Boolean
        If Not Me.IsCard Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If

        If Me.CardAuthSetting.CardType Is Nothing Then
            Return False
        Else
            If "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            Else
                If CardType_MifarePid.Equals(Me.CardAuthSetting.CardType) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' It matches CardType_LegicPid. AuthDataType uses CCardAuthSetting.IsLegicPid, not this
    ''' method.
    ''' </summary>
    Public Function IsLegicPid() As Boolean
        If Not Me.IsCard Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If

        If Me.CardAuthSetting.CardType Is Nothing Then
            Return False
        Else
            If "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            Else
                If CardType_LegicPid.Equals(Me.CardAuthSetting.CardType) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' It matches CardType_Ssfc. AuthDataType uses CCardAuthSetting.IsSsfc, not this method.
    ''' </summary>
    Public Function IsSsfc() As Boolean
        If Not Me.IsCard Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If

        If Me.CardAuthSetting.CardType Is Nothing Then
            Return False
        Else
            If "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            Else
                If CardType_Ssfc.Equals(Me.CardAuthSetting.CardType) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' It matches CardType_FcfGeneral. AuthDataType uses CCardAuthSetting.IsFcfGeneral, not this
    ''' method.
    ''' </summary>
    Public Function IsFcfGeneral() As Boolean
        If Not Me.IsCard Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If

        If Me.CardAuthSetting.CardType Is Nothing Then
            Return False
        Else
            If "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            Else
                If CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' It matches CardType_FcfCampus. AuthDataType uses CCardAuthSetting.IsFcfCampus, not this
    ''' method.
    ''' </summary>
    Public Function IsFcfCampus() As Boolean
        If Not Me.IsCard Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If

        If Me.CardAuthSetting.CardType Is Nothing Then
            Return False
        Else
            If "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            Else
                If CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' CardAuthSetting is checked for Nothing before IsCard, the reverse of its siblings. The
    ''' result is the same, because IsCard reads only DeviceAuthMethod.
    ''' </summary>
    Public Function IsHidIClass() As Boolean
        If Me.CardAuthSetting Is Nothing Then Return False
        If Not Me.IsCard Then
            Return False
        End If

        If Me.CardAuthSetting.CardType Is Nothing Then
            Return False
        Else
            If "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            Else
                If CardType_HidIClass.Equals(Me.CardAuthSetting.CardType) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' AuthDataType calls this method, so the IsCard gate here decides whether its Multiple branch
    ''' can be taken.
    ''' </summary>
    Public Function IsMultiple() As Boolean
        If Not Me.IsCard Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If

        If Me.CardAuthSetting.CardType Is Nothing Then
            Return False
        Else
            If "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            Else
                If CardType_Multiple.Equals(Me.CardAuthSetting.CardType) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' AuthDataType calls this method, so an Android CardType counts there only in card mode.
    ''' </summary>
    Public Function IsAndroid() As Boolean
        If Not Me.IsCard Then
            Return False
        End If

        If Me.CardAuthSetting Is Nothing Then
            Return False
        End If

        If Me.CardAuthSetting.CardType Is Nothing Then
            Return False
        Else
            If "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            Else
                If CardType_Android.Equals(Me.CardAuthSetting.CardType) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' カード認証かどうか
    ''' </summary>
    ''' <value>True:カード認証/False:以外</value>
    ''' <returns>True:カード認証/False:以外</returns>
    ''' <remarks></remarks>
    Public Function IsCard() As Boolean
        ' It uses the same Nothing, empty and ordinal checks as IsBiometric, against "CardAuth".
        ' Every card predicate and AuthDataCardType2 start from this result.
        If Me.DeviceAuthMethod Is Nothing Then
            Return False
        Else
            If "".Equals(Me.DeviceAuthMethod) Then
                Return False
            Else
                If DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If
    End Function

    Public Function IsCardAuth() As Boolean
        ' Select Case compares strings with VB rules: Nothing counts as empty and case follows
        ' Option Compare. Under Option Compare Binary this agrees with IsCard for every input.
        Select Case Me.DeviceAuthMethod
            Case DeviceAuthMethod_CardAuth
                Return True
            Case Else
                Return False
        End Select
    End Function

#End Region

#Region "Private"

    ''' <summary>
    ''' 機器認証方式
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeviceAuthMethod As String

    ''' <summary>
    ''' カード認証設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myCardAuthSetting As Parameter.CCardAuthSetting

    ''' <summary>
    ''' バイオメトリクス認証設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myBiometricAuthSetting As Parameter.CBiometricAuthSetting

    ''' <summary>
    ''' Printer保存ジョブ使用設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myPrinterJobStoreMode As String

    ''' <summary>
    ''' 認証デバイスロード優先設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myLoadAuthDeviceName As String

#End Region

End Class

End Namespace
