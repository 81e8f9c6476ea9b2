' Holds the S/MIME mail settings as strings so they can be XML-serialized under the type name
' Smime. Public string properties carry the serialized form, and Boolean wrappers marked XmlIgnore
' serve code. Five switches are stored as "On"/"Off" text and read through the Is* properties.
' Signature and Encryption hold one of the public constant strings and have no Boolean form. Copy
' builds a new instance field by field and Equals compares the same seven values, so a new setting
' must be added to the fields, the properties, Copy and Equals together.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' 機能：S/MIME 設定項目クラス
    ''' 備考：
    ''' </summary>
    <XmlType(TypeName:="Smime")> _
Public Class CSmimeSetting

#Region " Property宣言"

    ''' <summary>
    ''' SMIME使用
    ''' </summary>
    Private myCondition As String = "Off"

    ''' <summary>
    ''' SMIME使用
    ''' </summary>
    Private myEnable As String = "Off"

    ''' <summary>
    ''' 電子署名の強制
    ''' </summary>
    Private mySignature As String = Signature_NotSign
    ''' <summary>電子署名なし</summary>
    Public Const Signature_NotSign As String = "NotSign"
    ''' <summary>電子署名あり</summary>
    Public Const Signature_Sign As String = "Sign"
    ''' <summary>電子署名はメール送信時に選択</summary>
    Public Const Signature_SelectWhenSending As String = "SelectWhenSending"

    ''' <summary>
    ''' 暗号化アルゴリズム
    ''' </summary>
    Private myEncryption As String = Encryption_3DES
    ''' <summary>暗号化アルゴリズム：RC2 40bit</summary>
    Public Const Encryption_RC2_40 As String = "RC2_40"
    ''' <summary>暗号化アルゴリズム：RC2 64bit</summary>
    Public Const Encryption_RC2_64 As String = "RC2_64"
    ''' <summary>暗号化アルゴリズム：RC2 128bit</summary>
    Public Const Encryption_RC2_128 As String = "RC2_128"
    ''' <summary>暗号化アルゴリズム：DES 56bit</summary>
    Public Const Encryption_DES As String = "DES"
    ''' <summary>暗号化アルゴリズム：3DES 168bit</summary>
    Public Const Encryption_3DES As String = "3DES"
    ''' <summary>暗号化アルゴリズム：AES 128bit</summary>
    Public Const Encryption_AES_128 As String = "AES_128"
    ''' <summary>暗号化アルゴリズム：AES 192bit</summary>
    Public Const Encryption_AES_192 As String = "AES_192"
    ''' <summary>暗号化アルゴリズム：AES 256bit</summary>
    Public Const Encryption_AES_256 As String = "AES_256"

    ''' <summary>
    ''' 信用できないメールを許可
    ''' </summary>
    Private myUntrustedMail As String = "Off"

    ''' <summary>
    ''' 受信したメール情報を自動取得する設定に変更
    ''' </summary>
    Private myAutomaticObtain As String = "Off"

    ''' <summary>
    ''' 印刷時に受信メール情報を印字する設定に変更
    ''' </summary>
    Private myPrintInfomation As String = "Off"

#End Region

#Region " プロパティ"

    ''' <summary>SMIME使用</summary>
    Public Property Condition() As String
        Get
            ' Returns the raw text without normalising it, so a value read from XML such as "on"
            ' is kept as written and later compared case-sensitively by Equals.
            Return myCondition
        End Get
        Set(ByVal Value As String)
            ' Accepts any string without checking it; IsCondition later treats every value other
            ' than exactly "Off" as enabled.
            myCondition = Value
        End Set
    End Property

    ''' <summary>SMIME使用</summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            ' Enable is a separate field from Condition; each is copied and compared on its own.
            myEnable = Value
        End Set
    End Property

    ''' <summary>電子署名の強制</summary>
    Public Property Signature() As String
        Get
            Return mySignature
        End Get
        Set(ByVal Value As String)
            ' No check against the Signature_ constants is made, so an unknown string is stored
            ' and serialized as is.
            mySignature = Value
        End Set
    End Property

    ''' <summary>暗号化アルゴリズム</summary>
    Public Property Encryption() As String
        Get
            Return myEncryption
        End Get
        Set(ByVal Value As String)
            ' The default is Encryption_3DES, and the setter does not restrict the value to the
            ' Encryption_ constants.
            myEncryption = Value
        End Set
    End Property

    ''' <summary>信用できないメールを許可</summary>
    Public Property UntrustedMail() As String
        Get
            Return myUntrustedMail
        End Get
        Set(ByVal Value As String)
            myUntrustedMail = Value
        End Set
    End Property

    ''' <summary>受信したメール情報を自動取得する設定に変更</summary>
    Public Property AutomaticObtain() As String
        Get
            Return myAutomaticObtain
        End Get
        Set(ByVal Value As String)
            myAutomaticObtain = Value
        End Set
    End Property

    ''' <summary>印刷時に受信メール情報を印字する設定に変更</summary>
    Public Property PrintInfomation() As String
        Get
            Return myPrintInfomation
        End Get
        Set(ByVal Value As String)
            myPrintInfomation = Value
        End Set
    End Property

#End Region

#Region " Method"

    ''' <summary>
    ''' インスタンスをコピーする。
    ''' </summary>
    ''' <returns>コピー元のクローンインスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSmimeSetting

        ' The clone starts with the field defaults and every one of them is then overwritten, so
        ' none of the defaults survives into the copy. Strings are immutable, so assigning the
        ' same references leaves nothing mutable shared.
        Dim Clone As New CSmimeSetting
        With Clone
            .Condition = Condition
            .Enable = Enable
            .Signature = Signature
            .Encryption = Encryption
            .UntrustedMail = UntrustedMail
            .AutomaticObtain = AutomaticObtain
            .PrintInfomation = PrintInfomation

        End With

        Copy = Clone

    End Function

    ''' <summary>
    ''' 設定情報の比較を行う。
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns>True:一致、False:不一致</returns>
    ''' <remarks></remarks>
    Public Shadows Function Equals(ByVal objInfo As CSmimeSetting) As Boolean

        ' Uses Shadows rather than Overrides, so this overload is picked only when the argument's
        ' static type is CSmimeSetting; calls through Object, collections or hashing keep
        ' reference equality. A Nothing argument raises NullReferenceException at the first member
        ' access.
        With objInfo
            ' String.Equals compares ordinally and case-sensitively, so "Off" and "off" differ.
            ' Each check returns at the first mismatch. A Nothing field on this side throws, while
            ' Nothing on the other side just gives False.
            If Not Me.Condition.Equals(.Condition) Then Return False
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.Signature.Equals(.Signature) Then Return False
            If Not Me.Encryption.Equals(.Encryption) Then Return False
            If Not Me.UntrustedMail.Equals(.UntrustedMail) Then Return False
            If Not Me.AutomaticObtain.Equals(.AutomaticObtain) Then Return False
            If Not Me.PrintInfomation.Equals(.PrintInfomation) Then Return False
        End With

        ' Reached only when all seven fields matched.
        Return True

    End Function

#End Region

#Region " State Property(IsHogehoge)"

    ''' <summary>
    ''' SMIME使用  
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsCondition() As Boolean
        Get
            ' Only the exact text "Off" reads as False. "On", "on", an empty string or Nothing
            ' (which the VB = operator treats as empty) all read as True; for example, a field
            ' deserialized as "OFF" gives IsCondition = True.
            If myCondition = "Off" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes the canonical "On" or "Off", so setting through this property normalises any
            ' earlier free-form value.
            If Value Then
                myCondition = "On"
            Else
                myCondition = "Off"
            End If
        End Set
    End Property

    ''' <summary>
    ''' SMIME使用 
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Follows the same rule as IsCondition: anything except exactly "Off", including
            ' Nothing, counts as enabled.
            If myEnable = "Off" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myEnable = "On"
            Else
                myEnable = "Off"
            End If
        End Set
    End Property

    ''' <summary>
    ''' 信用できないメールを許可 
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsUntrustedMail() As Boolean
        Get
            ' Anything except exactly "Off" counts as allowed.
            If myUntrustedMail = "Off" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myUntrustedMail = "On"
            Else
                myUntrustedMail = "Off"
            End If
        End Set
    End Property

    ''' <summary>
    ''' 受信したメール情報を自動取得する設定に変更 
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsAutomaticObtain() As Boolean
        Get
            ' Anything except exactly "Off" counts as enabled.
            If myAutomaticObtain = "Off" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myAutomaticObtain = "On"
            Else
                myAutomaticObtain = "Off"
            End If
        End Set
    End Property

    ''' <summary>
    ''' 印刷時に受信メール情報を印字する設定に変更 
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsPrintInfomation() As Boolean
        Get
            If myPrintInfomation = "Off" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes "On" or "Off", the only two values the Boolean form ever produces.
            If Value Then
                myPrintInfomation = "On"
            Else
                myPrintInfomation = "Off"
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
