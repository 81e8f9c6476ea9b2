' Keeps a set of algorithm switches as On/Off strings together with two key-size choice strings,
' all seven starting as "Off". Five switches have an XmlIgnore Boolean view that turns empty text
' into "Off" before reading only exact "On" as True. The Md5, AesGmac and AesGmacKey string
' properties are also XmlIgnore, so XML carries only the SHA-1, SHA-2, SHA-2 key and AES-XCBC
' values. Copy transfers all seven strings to a new instance, and Equals checks all seven in order
' and stops at the first difference.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>AHヘッダー認証アルゴリズム(Authentication Header)</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="AhAuthAlgorithmInfo")> _
    Public Class CAhAuthAlgorithmInfo

#Region "定数宣言"
        '設定値(有効・無効)
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' Doubles as the starting value of both key fields, so readers of Sha2Key or AesGmacKey
        ''' must handle "Off" as well as the key constants.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
        'パラメータ
        '256ビット,384ビット,512ビット,256ビットおよび384ビット,384ビットおよび512ビット,256ビット,384ビット,512ビット
        Public Const Sha2Key_256 As String = "256"
        Public Const Sha2Key_384 As String = "384"
        Public Const Sha2Key_512 As String = "512"
        ''' <summary>
        ''' Two sizes joined by an underscore mark a combined choice, such as "256_384" for the two
        ''' smaller SHA-2 sizes together.
        ''' </summary>
        Public Const Sha2Key_256_384 As String = "256_384"
        Public Const Sha2Key_384_512 As String = "384_512"
        ''' <summary>
        ''' The text "All" appears in both key lists; the field it sits in, Sha2Key or AesGmacKey,
        ''' tells which list applies.
        ''' </summary>
        Public Const Sha2Key_All As String = "All"
        '128ビット,192ビット,256ビット,128ビットおよび192ビット,192ビットおよび256ビット,128ビット,192ビット,256ビット
        Public Const AesGmacKey_128 As String = "128"
        Public Const AesGmacKey_192 As String = "192"
        Public Const AesGmacKey_256 As String = "256"
        Public Const AesGmacKey_128_192 As String = "128_192"
        Public Const AesGmacKey_192_256 As String = "192_256"
        Public Const AesGmacKey_All As String = "All"
#End Region

#Region "メンバー変数の宣言"
        '設定値
        Private myMd5 As String
        Private mySha1 As String
        Private mySha2 As String
        ''' <summary>
        ''' Contains a Sha2Key_* text or the default "Off"; unchecked on assignment and without a
        ''' Boolean view.
        ''' </summary>
        Private mySha2Key As String
        Private myAesXcbc As String
        Private myAesGmac As String
        ''' <summary>
        ''' Contains an AesGmacKey_* text or the default "Off"; unchecked, and its property keeps it
        ''' out of XML.
        ''' </summary>
        Private myAesGmacKey As String
#End Region

#Region "プロパティの宣言"
        ''' <summary>MD5 認証アルゴリズムに対応 On/Off</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property Md5() As String
            Get
                ' Because of XmlIgnore, this value exists only in memory: Copy and Equals include
                ' it, XML serialization does not.
                Return Me.myMd5
            End Get
            Set(ByVal Value As String)
                Me.myMd5 = Value
            End Set
        End Property

        ''' <summary>SHA-1 認証アルゴリズムに対応 On/Off</summary>
        ''' <remarks></remarks>
        Public Property Sha1() As String
            Get
                Return Me.mySha1
            End Get
            Set(ByVal Value As String)
                Me.mySha1 = Value
            End Set
        End Property

        ''' <summary>SHA-2 認証アルゴリズムに対応 On/Off</summary>
        ''' <remarks></remarks>
        Public Property Sha2() As String
            Get
                Return Me.mySha2
            End Get
            Set(ByVal Value As String)
                Me.mySha2 = Value
            End Set
        End Property

        ''' <summary>SHA-2 Keyの選択</summary>
        ''' <remarks></remarks>
        Public Property Sha2Key() As String
            Get
                Return Me.mySha2Key
            End Get
            Set(ByVal Value As String)
                Me.mySha2Key = Value
            End Set
        End Property

        ''' <summary>AES-XCBC-MAC 認証アルゴリズムに対応 On/Off</summary>
        ''' <remarks></remarks>
        Public Property AesXcbc() As String
            Get
                Return Me.myAesXcbc
            End Get
            Set(ByVal Value As String)
                Me.myAesXcbc = Value
            End Set
        End Property

        ''' <summary>AES-GMAC 認証アルゴリズムに対応 On/Off </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property AesGmac() As String
            Get
                ' Also excluded from XML, so after deserialization this switch holds the
                ' constructor default "Off".
                Return Me.myAesGmac
            End Get
            Set(ByVal Value As String)
                Me.myAesGmac = Value
            End Set
        End Property

        ''' <summary>AES-GMAC 設定 Key</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property AesGmacKey() As String
            Get
                ' Excluded from XML as well, so a deserialized instance has "Off" here regardless
                ' of the earlier choice.
                Return Me.myAesGmacKey
            End Get
            Set(ByVal Value As String)
                Me.myAesGmacKey = Value
            End Set
        End Property
#End Region

#Region "公開メソッドの宣言"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All fields begin as "Off", never Nothing, which Equals needs since it calls
            ' String.Equals on each of this instance's fields.
            Me.myMd5 = COMMON_OFF
            Me.mySha1 = COMMON_OFF
            Me.mySha2 = COMMON_OFF
            Me.mySha2Key = COMMON_OFF
            Me.myAesXcbc = COMMON_OFF
            Me.myAesGmac = COMMON_OFF
            Me.myAesGmacKey = COMMON_OFF
        End Sub

        ''' <summary>
        ''' ローカルインスタンスのコピーを作成する。
        ''' </summary>
        ''' <returns>複製されたローカルインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAhAuthAlgorithmInfo
            ' Every one of the seven fields is copied, the three XmlIgnore ones included.
            Dim objNew As New CAhAuthAlgorithmInfo
            objNew.Md5 = Me.Md5
            objNew.Sha1 = Me.Sha1
            objNew.Sha2 = Me.Sha2
            objNew.Sha2Key = Me.Sha2Key
            objNew.AesXcbc = Me.AesXcbc
            objNew.AesGmac = Me.AesGmac
            objNew.AesGmacKey = Me.AesGmacKey
            Return objNew
        End Function

        ''' <summary>
        ''' ローカルオブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象のローカルオブジェクト</param>
        ''' <returns>比較結果(True:一致/False:不一致)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAhAuthAlgorithmInfo) As Boolean
            ' objInfo must not be Nothing. Texts are compared ordinally, so "" and "Off" are
            ' unequal though the Boolean views read both as False; the XmlIgnore fields also
            ' count, so instances with identical XML can still compare unequal.
            Dim _SettingInfo As CAhAuthAlgorithmInfo = objInfo

            '一致判定
            If Me.Md5.Equals(_SettingInfo.Md5) = False Then
                Return False
            End If
            If Me.Sha1.Equals(_SettingInfo.Sha1) = False Then
                Return False
            End If
            If Me.Sha2.Equals(_SettingInfo.Sha2) = False Then
                Return False
            End If
            If Me.Sha2Key.Equals(_SettingInfo.Sha2Key) = False Then
                Return False
            End If
            If Me.AesXcbc.Equals(_SettingInfo.AesXcbc) = False Then
                Return False
            End If
            If Me.AesGmac.Equals(_SettingInfo.AesGmac) = False Then
                Return False
            End If
            If Me.AesGmacKey.Equals(_SettingInfo.AesGmacKey) = False Then
                Return False
            End If

            _SettingInfo = Nothing

            Return True
        End Function
#End Region

#Region "出力しないプロパティの宣言"

        ''' <summary>Md5プロパティ</summary>
        ''' <returns>Md5</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMd5() As Boolean
            Get
                ' Empty or Nothing text is first replaced by "Off" in the field, so reading IsMd5
                ' can alter what Md5 and Equals report later; only exact "On" gives True.
                If String.IsNullOrEmpty(myMd5) = True Then
                    myMd5 = COMMON_OFF
                End If
                If Me.myMd5 = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal Value As Boolean)
                ' Stores exactly On or Off.
                If Value = True Then
                    Me.myMd5 = COMMON_ON
                Else
                    Me.myMd5 = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>Sha1プロパティ</summary>
        ''' <returns>Sha1</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSha1() As Boolean
            Get
                ' Follows IsMd5: Sha1 = Nothing becomes "Off" on the first read and returns False,
                ' while "on" remains stored and also returns False.
                If String.IsNullOrEmpty(mySha1) = True Then
                    mySha1 = COMMON_OFF
                End If
                If Me.mySha1 = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.mySha1 = COMMON_ON
                Else
                    Me.mySha1 = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>Sha2プロパティ</summary>
        ''' <returns>Sha2</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSha2() As Boolean
            Get
                ' An empty Sha2 becomes "Off" here; the view covers the switch only, not the key
                ' size in Sha2Key.
                If String.IsNullOrEmpty(mySha2) = True Then
                    mySha2 = COMMON_OFF
                End If
                If Me.mySha2 = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.mySha2 = COMMON_ON
                Else
                    Me.mySha2 = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>AesXcbcプロパティ</summary>
        ''' <returns>AesXcbc</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAesXcbc() As Boolean
            Get
                ' The same normalise-then-compare rule applies to AES-XCBC; True needs exact "On".
                If String.IsNullOrEmpty(myAesXcbc) = True Then
                    myAesXcbc = COMMON_OFF
                End If
                If Me.myAesXcbc = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myAesXcbc = COMMON_ON
                Else
                    Me.myAesXcbc = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>AesGmacプロパティ</summary>
        ''' <returns>AesGmac</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAesGmac() As Boolean
            Get
                ' Same rule for AES-GMAC; AesGmacKey has no Boolean view and is not touched here.
                If String.IsNullOrEmpty(myAesGmac) = True Then
                    myAesGmac = COMMON_OFF
                End If
                If Me.myAesGmac = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If

            End Get

            Set(ByVal Value As Boolean)
                ' Stores exactly On or Off.
                If Value = True Then
                    Me.myAesGmac = COMMON_ON
                Else
                    Me.myAesGmac = COMMON_OFF
                End If

            End Set

        End Property
#End Region


    End Class
End Namespace
