' Holds device authentication settings: a method name string, nested card and biometric setting
' objects, and a printer job store mode held as "On" or "Off". Copy and Equals walk all four
' members and pass the two nested objects to their own Copy and Equals. The XmlIgnore Boolean
' IsPrinterJobStoreMode and the IsCardAuth function give callers yes/no answers over the stored
' strings without changing what XmlSerializer writes.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
Public Class CAuthDeviceSetting

#Region "Field"
    ''' <summary>Device Auth Method:カード認証</summary>
    Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
    ''' <summary>Device Auth Method:生体認証</summary>
    Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
    ''' <summary>Device Auth Method:なし</summary>
    Public Const DeviceAuthMethod_None As String = "None"

    ''' <summary>Device Auth Method設定</summary>
    Private myDeviceAuthMethod As String

    ''' <summary>Card Auth設定</summary>
    Private myCardAuthSetting As CCardAuthSetting

    ''' <summary>Biometric Auth設定</summary>
    Private myBiometricAuthSetting As CBiometricAuthSetting

    ''' <summary>Printer Job Store Mode</summary>
    Private myPrinterJobStoreMode As String

#End Region

#Region "Properties"
    ''' <summary>Device Auth Method設定</summary>
    Public Property DeviceAuthMethod() As String
        Get
            Return Me.myDeviceAuthMethod
        End Get
        Set(ByVal value As String)
            Me.myDeviceAuthMethod = value
        End Set
    End Property

    ''' <summary>Card Auth設定</summary>
    Public Property CardAuthSetting() As CCardAuthSetting
        Get
            Return Me.myCardAuthSetting
        End Get
        Set(ByVal value As CCardAuthSetting)
            Me.myCardAuthSetting = value
        End Set
    End Property

    ''' <summary>Biometric Auth設定</summary>
    Public Property BiometricAuthSetting() As CBiometricAuthSetting
        Get
            Return Me.myBiometricAuthSetting
        End Get
        Set(ByVal value As CBiometricAuthSetting)
            Me.myBiometricAuthSetting = value
        End Set
    End Property

    ''' <summary>Printer Job Store Mode</summary>
    Public Property PrinterJobStoreMode() As String
        Get
            Return Me.myPrinterJobStoreMode
        End Get
        Set(ByVal value As String)
            Me.myPrinterJobStoreMode = value
        End Set
    End Property
#End Region

#Region "Constractor"
    ''' <summary>
    ''' Constractor
    ''' </summary>
    ''' <remarks>プロパティに初期値を設定する</remarks>
    Public Sub New()
        'フィールドの初期化
        Me.myDeviceAuthMethod = ""
        ' Both nested setting objects exist from construction, because Copy and Equals call into
        ' them with no null check.
        Me.myCardAuthSetting = New CCardAuthSetting
        Me.myBiometricAuthSetting = New CBiometricAuthSetting
        ' The job store mode starts as "On", which IsPrinterJobStoreMode reads as True.
        ' DeviceAuthMethod starts as "", which matches none of the three method constants, so
        ' IsCardAuth returns False for a new object.
        Me.myPrinterJobStoreMode = "On"
    End Sub

#End Region

#Region "Method"
    ''' <summary>
    ''' CAuthDeviceSetting オブジェクトのコピーを作成します
    ''' </summary>
    ''' <returns>コピーされた CAuthDeviceSetting オブジェクト</returns>
    Public Function Copy() As CAuthDeviceSetting
        'データのコピー
        Dim objCopy As New CAuthDeviceSetting
        With objCopy
            .DeviceAuthMethod = Me.DeviceAuthMethod
            ' Copy without parentheses is the same parameterless call. Its result replaces the
            ' nested object the new instance built in its constructor.
            .CardAuthSetting = Me.CardAuthSetting.Copy
            .BiometricAuthSetting = Me.BiometricAuthSetting.Copy
            .PrinterJobStoreMode = Me.PrinterJobStoreMode
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' 指定された CAuthDeviceSetting オブジェクトに含まれる値を持つかどうかを判断します
    ''' </summary>
    ''' <param name="objInfo">比較する CAuthDeviceSetting オブジェクト</param>
    ''' <returns>含まれる値を設定しており、等しい値の場合に true。それ以外の場合は false</returns>
    ''' <remarks>自己の参照は比較の対象としない</remarks>
    Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
        With objInfo
            ' The checks run in declaration order and return False at the first difference;
            ' objInfo must not be Nothing.
            If Not Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) Then Return False
            If Not Me.CardAuthSetting.Equals(.CardAuthSetting) Then Return False
            If Not Me.BiometricAuthSetting.Equals(.BiometricAuthSetting) Then Return False
            If Not Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) Then Return False
        End With
        Return True
    End Function

#End Region

#Region "INTERFACE"
    ''' <summary>Printer Job Store Mode</summary>
    <XmlIgnore()> Public Property IsPrinterJobStoreMode() As Boolean
        Get
            ' Only the exact text "On" reads as True, so "Off", "on" or "" all read as False; an
            ' unknown value therefore reads as False.
            If (Me.myPrinterJobStoreMode = "On") Then
                Return True
            End If

            Return False
        End Get

        Set(ByVal value As Boolean)
            If value = False Then
                Me.myPrinterJobStoreMode = "Off"
            Else
                Me.myPrinterJobStoreMode = "On"
            End If
        End Set
    End Property

    ''' <summary>Device Auth Method設定</summary>
    Public Function IsCardAuth() As Boolean
        ' IsCardAuth is a method, not a property, so XmlSerializer does not see it and it needs no
        ' XmlIgnore.
        Dim Method As String

        Method = Me.DeviceAuthMethod
        ' The comparison is case-sensitive: "CardAuth" returns True, while "cardauth",
        ' "BiometricAuth", "None" or "" return False.
        If Method = DeviceAuthMethod_CardAuth Then
            Return True
        Else
            Return False
        End If

    End Function
#End Region

End Class
End Namespace
