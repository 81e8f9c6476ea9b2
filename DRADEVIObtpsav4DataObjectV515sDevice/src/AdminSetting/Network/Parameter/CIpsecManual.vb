' Holds the manually keyed IPsec settings: an ESP encryption algorithm object, an AH
' authentication algorithm object, and the receive and send SPI values, encryption keys and
' authentication keys as strings. New fills every field with a default, so Copy and Equals can
' dereference each field without null checks. Copy asks both nested objects for their own Copy,
' giving the duplicate separate instances. Equals walks the fields in declaration order and stops
' at the first mismatch. Under XML serialization the type is named "IpsecManual", and the nested
' objects appear as elements named EncryptionAlgorithmInfo and AhAuthAlgorithmInfo.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(TypeName:="IpsecManual")> _
    Public Class CIpsecManual

#Region " メンバー変数 "

        ''' <summary>
        ''' Created in New and replaced only through its setter. Copy and Equals call members on it,
        ''' so it must not be Nothing when they run.
        ''' </summary>
        Private myEncryptionAlgorithmInfo As CIpsecManualEncryptionAlgorithmInfo
        Private myAhAuthAlgorithmInfo As CIpsecManualAhAuthAlgorithmInfo
        ''' <summary>
        ''' Stored as text with a default of "256", and nothing in this class checks its format or
        ''' range.
        ''' </summary>
        Private mySaManualRcvSaIndex As String      '暗号化(受信) SA Parameters(SPI)
        Private mySaManualSendSaIndex As String     '暗号化(送信) SA Parameters(SPI)
        ''' <summary>
        ''' The key length in the trailing note is not enforced: the setter stores any string, and
        ''' the default is empty.
        ''' </summary>
        Private myManualRcvEncKey As String         '暗号化(受信) 暗号鍵(4桁)
        Private myManualSendEncKey As String        '暗号化(送信) 暗号鍵(4桁)
        Private myManualRcvAuthKey As String        '暗号化(受信) 認証鍵(4桁)
        Private myManualSendAuthKey As String       '暗号化(送信) 認証鍵(4桁)

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' EncryptionAlgorithmInfo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="EncryptionAlgorithmInfo")> _
        Public Property EncryptionAlgorithmInfo() As CIpsecManualEncryptionAlgorithmInfo
            Get
                Return Me.myEncryptionAlgorithmInfo
            End Get
            Set(ByVal Value As CIpsecManualEncryptionAlgorithmInfo)
                Me.myEncryptionAlgorithmInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' AhAuthAlgorithmInfo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="AhAuthAlgorithmInfo")> _
        Public Property AhAuthAlgorithmInfo() As CIpsecManualAhAuthAlgorithmInfo
            Get
                Return Me.myAhAuthAlgorithmInfo
            End Get
            Set(ByVal Value As CIpsecManualAhAuthAlgorithmInfo)
                Me.myAhAuthAlgorithmInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 暗号化(受信) SA Parameters(SPI)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SaManualRcvSaIndex() As String
            Get
                Return Me.mySaManualRcvSaIndex
            End Get
            Set(ByVal Value As String)
                Me.mySaManualRcvSaIndex = Value
            End Set
        End Property


        ''' <summary>
        ''' 暗号化(送信) SA Parameters(SPI)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SaManualSendSaIndex() As String
            Get
                Return Me.mySaManualSendSaIndex
            End Get
            Set(ByVal Value As String)
                Me.mySaManualSendSaIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' 暗号化(受信) 暗号鍵(4桁)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ManualRcvEncKey() As String
            Get
                Return Me.myManualRcvEncKey
            End Get
            Set(ByVal Value As String)
                Me.myManualRcvEncKey = Value
            End Set
        End Property
        ''' <summary>
        ''' 暗号化(送信) 暗号鍵(4桁)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ManualSendEncKey() As String
            Get
                Return Me.myManualSendEncKey
            End Get
            Set(ByVal Value As String)
                Me.myManualSendEncKey = Value
            End Set
        End Property
        ''' <summary>
        ''' 暗号化(受信) 認証鍵(4桁)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ManualRcvAuthKey() As String
            Get
                Return Me.myManualRcvAuthKey
            End Get
            Set(ByVal Value As String)
                Me.myManualRcvAuthKey = Value
            End Set
        End Property
        ''' <summary>
        ''' 暗号化(送信) 認証鍵(4桁)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ManualSendAuthKey() As String
            Get
                Return Me.myManualSendAuthKey
            End Get
            Set(ByVal Value As String)
                Me.myManualSendAuthKey = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' コンストラクタ : インスタンスを初期化します。
        ''' </summary>
        ''' <remarks>初期値：プロパティ値を初期値に設定する</remarks>
        Public Sub New()
            ' The nested objects start with the defaults set in their own constructors: "Null" and
            ' "Off" for encryption, and "None" and "Off" for authentication.
            Me.myEncryptionAlgorithmInfo = New CIpsecManualEncryptionAlgorithmInfo
            Me.myAhAuthAlgorithmInfo = New CIpsecManualAhAuthAlgorithmInfo
            Me.mySaManualRcvSaIndex = "256"                                     '暗号化(受信) SA Parameters(SPI)
            Me.mySaManualSendSaIndex = "256"                                    '暗号化(送信) SA Parameters(SPI)
            ' All four keys start empty, so a default instance carries no keys, and two default
            ' instances compare equal.
            Me.myManualRcvEncKey = ""                                           '暗号化(受信) 暗号鍵(4桁)
            Me.myManualSendEncKey = ""                                          '暗号化(送信) 暗号鍵(4桁)
            Me.myManualRcvAuthKey = ""                                          '暗号化(受信) 認証鍵(4桁)
            Me.myManualSendAuthKey = ""                                         '暗号化(送信) 認証鍵(4桁)
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecManual
            ' New runs the constructor first, then every field it set is overwritten below, so no
            ' default survives into the copy.
            Dim objValue As New CIpsecManual

            With objValue
                ' Calling the nested Copy gives the duplicate its own algorithm objects. Editing
                ' the copy's EncryptionAlgorithmInfo.AesManualKey therefore leaves the original's
                ' value unchanged.
                .EncryptionAlgorithmInfo = Me.EncryptionAlgorithmInfo.Copy()                    '暗号アルゴリズム
                .AhAuthAlgorithmInfo = Me.AhAuthAlgorithmInfo.Copy()                            '認証アルゴリズム
                ' Strings are immutable in .NET, so sharing the same string references between
                ' original and copy cannot let one side change the other.
                .SaManualRcvSaIndex = Me.SaManualRcvSaIndex                                     '暗号化(受信) SA Parameters(SPI)
                .SaManualSendSaIndex = Me.SaManualSendSaIndex                                   '暗号化(送信) SA Parameters(SPI)
                .ManualRcvEncKey = Me.ManualRcvEncKey                                           '暗号化(受信) 暗号鍵(4桁)
                .ManualSendEncKey = Me.ManualSendEncKey                                         '暗号化(送信) 暗号鍵(4桁)
                .ManualRcvAuthKey = Me.ManualRcvAuthKey                                         '暗号化(受信) 認証鍵(4桁)
                .ManualSendAuthKey = Me.ManualSendAuthKey                                       '暗号化(送信) 認証鍵(4桁)
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>true:同一／false:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpsecManual) As Boolean
            ' Declared without Overloads or Shadows, this Equals shadows the inherited one by name
            ' in Visual Basic, so it runs only when the static type is CIpsecManual. objInfo must
            ' not be Nothing, because the With block dereferences it.
            With objInfo
                ' 暗号アルゴリズム
                If Me.EncryptionAlgorithmInfo.Equals(.EncryptionAlgorithmInfo) = False Then
                    ' Reached when either the ESP algorithm or the AES key length differs, since
                    ' the nested Equals compares both of those strings.
                    Return False
                End If
                ' 認証アルゴリズム
                If Me.AhAuthAlgorithmInfo.Equals(.AhAuthAlgorithmInfo) = False Then
                    Return False
                End If
                ' 暗号化(受信) SA Parameters(SPI)
                If Me.SaManualRcvSaIndex.Equals(.SaManualRcvSaIndex) = False Then
                    ' Reached when the receive SPI strings differ. String.Equals is ordinal and
                    ' case-sensitive, so "256" and " 256" count as different.
                    Return False
                End If
                ' 暗号化(送信) SA Parameters(SPI)
                If Me.SaManualSendSaIndex.Equals(.SaManualSendSaIndex) = False Then
                    Return False
                End If
                ' 暗号化(受信) 暗号鍵(4桁)
                If Me.ManualRcvEncKey.Equals(.ManualRcvEncKey) = False Then
                    ' Example: a copy whose ManualRcvEncKey changes from "" to "abcd" returns
                    ' False here, even though every earlier field matched.
                    Return False
                End If
                '  暗号化(送信) 暗号鍵(4桁)
                If Me.ManualSendEncKey.Equals(.ManualSendEncKey) = False Then
                    Return False
                End If
                ' 暗号化(受信) 認証鍵(4桁)
                If Me.ManualRcvAuthKey.Equals(.ManualRcvAuthKey) = False Then
                    Return False
                End If
                ' 暗号化(送信) 認証鍵(4桁)
                If Me.ManualSendAuthKey.Equals(.ManualSendAuthKey) = False Then
                    Return False
                End If
            End With

            ' Reached only when all eight checks matched.
            Return True
        End Function

    End Class

End Namespace
