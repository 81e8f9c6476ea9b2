' Holds the S/MIME network settings as XML-serializable strings: five switches stored as
' "On"/"Off" text, plus a signature mode and an encryption strength taken from the string
' constants in the class. Each switch has a serialized string property and an Is* Boolean property
' that reads and writes the same private field and is excluded from the XML. Copy and Equals both
' go through the seven string properties, not the Boolean views, so they carry and compare the
' exact stored text.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
''' <summary>
''' ネットワーク設定のS/MIME設定情報クラス
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
Public Class CSmimeSetting
    ''' <summary>
    ''' 署名条件を登録する場所の状態（展開状態）
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Condition() As String
        Get
            Return Me.myCondition
        End Get
        Set(ByVal Value As String)
            Me.myCondition = Value
        End Set
    End Property
    ''' <summary>
    ''' XmlIgnore keeps this Boolean out of serialization, so only the Condition string is written
    ''' and read and one field never produces two XML elements.
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsCondition() As Boolean
        Get
            ' Any text other than the exact "Off" reads as True. So "On", "off" or an unexpected
            ' value all give True, and only "Off" gives False.
            Return Not (Me.myCondition = "Off")
        End Get
        Set(ByVal Value As Boolean)
            ' Writes only the two canonical values, so once this setter has run, the getter and
            ' Equals agree on the stored text.
            Me.myCondition = If(Value, "On", "Off")
        End Set
    End Property
    ''' <summary>
    ''' Defaults to "Off", so IsCondition starts as False.
    ''' </summary>
    Private myCondition As String = "Off"
    ''' <summary>
    ''' S/MIMEを使用する
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property
    <XmlIgnoreAttribute()> _
    Public Property IsEnable() As Boolean
        Get
            ' Same rule as IsCondition: only the exact text "Off" is False. For example, Enable
            ' set to "False" through the string property still reads as True here.
            Return Not (Me.myEnable = "Off")
        End Get
        Set(ByVal Value As Boolean)
            Me.myEnable = If(Value, "On", "Off")
        End Set
    End Property
    Private myEnable As String = "Off"
    ''' <summary>
    ''' 署名の有無
    ''' </summary>
    ''' <remarks></remarks>
    ''' <value>署名の有無</value>
    ''' <returns>署名の有無</returns>
    Public Property Signature() As String = Signature_NotSign
    ''' <summary>
    ''' 署名しない
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Signature_NotSign As String = "NotSign"
    ''' <summary>
    ''' 署名する
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Signature_Sign As String = "Sign"
    ''' <summary>
    ''' 送信時に選択
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Signature_SelectWhenSending As String = "SelectWhenSending"
    ''' <summary>
    ''' 暗号化強度
    ''' </summary>
    ''' <remarks></remarks>
    ''' <value>暗号化強度</value>
    ''' <returns>暗号化強度</returns>
    Public Property Encryption() As String = Encryption_3DES
    ''' <summary>
    ''' RC2-40
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Encryption_RC2_40 As String = "RC2_40"
    ''' <summary>
    ''' RC2-64
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Encryption_RC2_64 As String = "RC2_64"
    ''' <summary>
    ''' RC2-128
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Encryption_RC2_128 As String = "RC2_128"
    ''' <summary>
    ''' DES
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Encryption_DES As String = "DES"
    ''' <summary>
    ''' 3DES
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Encryption_3DES As String = "Item3DES"
    ''' <summary>
    ''' AES-128
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Encryption_AES_128 As String = "AES_128"
    ''' <summary>
    ''' AES-192
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Encryption_AES_192 As String = "AES_192"
    ''' <summary>
    ''' AES-256
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Encryption_AES_256 As String = "AES_256"

    ''' <summary>
    ''' 未信頼のメールを許可する
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UntrustedMail() As String
        Get
            Return Me.myUntrustedMail
        End Get
        Set(ByVal Value As String)
            Me.myUntrustedMail = Value
        End Set
    End Property
    <XmlIgnoreAttribute()> _
    Public Property IsUntrustedMail() As Boolean
        Get
            ' The same test appears again. All five Is* properties repeat this pattern, so a
            ' change to how "On"/"Off" is read has to be made in each of them.
            Return Not (Me.myUntrustedMail = "Off")
        End Get
        Set(ByVal Value As Boolean)
            Me.myUntrustedMail = If(Value, "On", "Off")
        End Set
    End Property
    Private myUntrustedMail As String = "Off"
    ''' <summary>
    ''' 証明書の自動取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AutomaticObtain() As String
        Get
            Return Me.myAutomaticObtain
        End Get
        Set(ByVal Value As String)
            Me.myAutomaticObtain = Value
        End Set
    End Property
    <XmlIgnoreAttribute()> _
    Public Property IsAutomaticObtain() As Boolean
        Get
            Return Not (Me.myAutomaticObtain = "Off")
        End Get
        Set(ByVal Value As Boolean)
            Me.myAutomaticObtain = If(Value, "On", "Off")
        End Set
    End Property
    Private myAutomaticObtain As String = "Off"
    ''' <summary>
    ''' メンテナンス時の証明書情報の印刷
    ''' </summary>
    ''' <remarks></remarks>
    Public Property PrintInfomation() As String
        Get
            Return Me.myPrintInfomation
        End Get
        Set(ByVal Value As String)
            Me.myPrintInfomation = Value
        End Set
    End Property
    <XmlIgnoreAttribute()> _
    Public Property IsPrintInfomation() As Boolean
        Get
            Return Not (Me.myPrintInfomation = "Off")
        End Get
        Set(ByVal Value As Boolean)
            Me.myPrintInfomation = If(Value, "On", "Off")
        End Set
    End Property
    Private myPrintInfomation As String = "Off"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 複製
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSmimeSetting
        ' Copies all seven serialized strings; the Is* properties need no copying because they are
        ' views over the same fields. Signature and Encryption start from Signature_NotSign and
        ' Encryption_3DES, whose stored text is "Item3DES".
        Dim objAns As New CSmimeSetting
        With objAns
            ' Goes through the Condition property, which writes the backing field with no
            ' normalization, so non-canonical text such as "on" is carried over unchanged.
            .Condition = Me.Condition
            .Enable = Me.Enable
            .Signature = Me.Signature
            .Encryption = Me.Encryption
            .UntrustedMail = Me.UntrustedMail
            .AutomaticObtain = Me.AutomaticObtain
            .PrintInfomation = Me.PrintInfomation
        End With
        Return objAns
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
        ' Compares the raw strings ordinally and stops at the first mismatch, so two objects whose
        ' Is* properties all agree can still be unequal. For example, Enable "On" on one side and
        ' "Yes" on the other both read as True through IsEnable. A Nothing argument raises
        ' NullReferenceException.
        Dim objOtherValue As CSmimeSetting = objInfo
        If Me.Condition.Equals(objOtherValue.Condition) = False Then Return False
        If Me.Enable.Equals(objOtherValue.Enable) = False Then Return False
        If Me.Signature.Equals(objOtherValue.Signature) = False Then Return False
        ' Encryption is compared as stored text, so "Item3DES" matches only that exact spelling
        ' and not "3DES".
        If Me.Encryption.Equals(objOtherValue.Encryption) = False Then Return False
        If Me.UntrustedMail.Equals(objOtherValue.UntrustedMail) = False Then Return False
        If Me.AutomaticObtain.Equals(objOtherValue.AutomaticObtain) = False Then Return False
        If Me.PrintInfomation.Equals(objOtherValue.PrintInfomation) = False Then Return False
        Return True
    End Function

End Class
End Namespace
