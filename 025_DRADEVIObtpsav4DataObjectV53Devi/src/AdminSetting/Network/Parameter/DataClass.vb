' Defines XML-serializable data classes for network parameters: ESP encryption switches and key
' sizes, TCP filter address ranges, an FTP client proxy, an FTP print password change, and IPsec
' IKE, IKE1 and IKE2 settings with a list of entries. Values are held as strings so XmlSerializer
' writes them as element text under the XmlType names, and XmlIgnore-marked IsXxx properties
' expose some of them as Boolean. Each class has a Copy that builds a new instance field by field
' and an Equals that compares field by field. Container classes call their children's Copy and
' Equals, so a single call at the top walks the whole tree.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

#Region "<<組織・個別情報 - 暗号化強度設定>>"

    ' ESPの暗号方式設定を定義するクラスです
    <XmlType(TypeName:="EspEncryptionAlgorithmInfo")> _
    Public Class CEspEncryptionAlgorithmInfo
#Region "定数"
        '「セキュリティ-ネットワークテスト」画面で保持される値
        Public Const COMMON_ON As String = "On"     '有効
        ''' <summary>
        ''' In this class an IsXxx getter returns True only for the exact text COMMON_ON, and each
        ''' IsXxx setter writes back one of these two constants.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"   '無効

        '-- NW-PS鍵長
        ' 「使用する」「しない」 は COMMON_ON COMMON_OFF を利用
        Public Const COMMONKey_128 As String = "128"
        ''' <summary>
        ''' Key sizes are plain text. Combined forms such as "128_192" and "All" are stored, copied
        ''' and compared as strings and are never split or turned into numbers in this class.
        ''' </summary>
        Public Const COMMONKey_192 As String = "192"
        Public Const COMMONKey_256 As String = "256"
        Public Const COMMONKey_128_192 As String = "128_192"
        Public Const COMMONKey_192_256 As String = "192_256"
        Public Const COMMONKey_All As String = "All"
#End Region

        'NICが利用しているXMLからシリアライズされるプロパティです
#Region "DataClass XMLSerializer Property"

        ''' <summary>
        ''' Backing text for the DES CBC switch. Reading IsDesCbc rewrites Nothing or an empty
        ''' string here to COMMON_OFF.
        ''' </summary>
        Private myDesCbc As String
        ''' <summary>DES暗号化設定 の有効状態設定</summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        ''' <remarks>文字列 COMMON_ON(有効)、COMMON_OFF(無効)のいずれか</remarks>
        Public Property DesCbc() As String
            Get
                Return myDesCbc
            End Get
            Set(ByVal value As String)
                ' Stored without any check, so Nothing or an arbitrary string is kept until
                ' IsDesCbc is read and normalises it.
                myDesCbc = value
            End Set
        End Property

        ''' <summary>
        ''' Backing text for the 3DES CBC switch, normalised by IsDes3Cbc in the same way.
        ''' </summary>
        Private myDes3Cbc As String
        ''' <summary>3DES暗号化設定 の有効状態設定</summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        ''' <remarks>文字列 COMMON_ON(有効)、COMMON_OFF(無効)のいずれか</remarks>
        Public Property Des3Cbc() As String
            Get
                Return myDes3Cbc
            End Get
            Set(ByVal value As String)
                myDes3Cbc = value
            End Set
        End Property

        ''' <summary>
        ''' Backing text for the AES CBC switch, paired with the key-size text in myAesCbcKey.
        ''' </summary>
        Private myAesCbc As String
        ''' <summary>AES128 CBCをの有効状態プロパティ</summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        ''' <remarks>文字列 COMMON_ON(有効)、COMMON_OFF(無効)のいずれか</remarks>
        Public Property AesCbc() As String
            Get
                Return myAesCbc
            End Get
            Set(ByVal value As String)
                myAesCbc = value
            End Set
        End Property

        ''' <summary>
        ''' Key-size text for AES CBC. There is no Boolean wrapper for it, so callers work with the
        ''' string directly and it reaches the XML exactly as set.
        ''' </summary>
        Private myAesCbcKey As String
        ''' <summary>AES128のキーサイズプロパティ</summary>
        ''' <value>キーサイズ</value>
        ''' <returns>キーサイズ</returns>
        ''' <remarks>文字列 128(128ビット)、192(192ビット)、256(256ビット)、128_192(128/192ビット)、192_256(192/256ビット)、All(全てのビット)のいずれか</remarks>
        Public Property AesCbcKey() As String
            Get
                Return myAesCbcKey
            End Get
            Set(ByVal value As String)
                myAesCbcKey = value
            End Set
        End Property

        ''' <summary>
        ''' Backing text for the AES CTR switch, read as Boolean through IsAesCtr.
        ''' </summary>
        Private myAesCtr As String
        ''' <summary>AES128 CTR の有効状態プロパティ</summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        ''' <remarks>文字列 COMMON_ON(有効)、COMMON_OFF(無効)のいずれか</remarks>
        Public Property AesCtr() As String
            Get
                Return myAesCtr
            End Get
            Set(ByVal value As String)
                myAesCtr = value
            End Set
        End Property

        ''' <summary>
        ''' Key-size text for AES CTR, kept and compared as written, like the other key fields.
        ''' </summary>
        Private myAesCtrKey As String
        ''' <summary>AES128 CTR のキーサイズプロパティ</summary>
        ''' <value>キーサイズ</value>
        ''' <returns>キーサイズ</returns>
        ''' <remarks>文字列 128(128ビット)、192(192ビット)、256(256ビット)、128_192(128/192ビット)、192_256(192/256ビット)、All(全てのビット)のいずれか</remarks>
        Public Property AesCtrKey() As String
            Get
                Return myAesCtrKey
            End Get
            Set(ByVal value As String)
                myAesCtrKey = value
            End Set
        End Property

        ''' <summary>
        ''' Backing text for the AES GCM switch, read as Boolean through IsAesGcm.
        ''' </summary>
        Private myAesGcm As String
        ''' <summary>AES128 GCM の有効状態プロパティ</summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        ''' <remarks>文字列 COMMON_ON(有効)、COMMON_OFF(無効)のいずれか</remarks>
        Public Property AesGcm() As String
            Get
                Return myAesGcm
            End Get
            Set(ByVal value As String)
                myAesGcm = value
            End Set
        End Property

        ''' <summary>
        ''' Key-size text for AES GCM, with no Boolean wrapper.
        ''' </summary>
        Private myAesGcmKey As String
        ''' <summary>AES128 GCM のキーサイズプロパティ</summary>
        ''' <value>キーサイズ</value>
        ''' <returns>キーサイズ</returns>
        ''' <remarks>文字列 128(128ビット)、192(192ビット)、256(256ビット)、128_192(128/192ビット)、192_256(192/256ビット)、All(全てのビット)のいずれか</remarks>
        Public Property AesGcmKey() As String
            Get
                Return myAesGcmKey
            End Get
            Set(ByVal value As String)
                myAesGcmKey = value
            End Set
        End Property

        ''' <summary>
        ''' Backing text for the GCM64 switch, normalised by IsAesGcm64 like the other switches.
        ''' </summary>
        Private myAesGcm64 As String 'DEBUG:追加
        ''' <summary>AES128 GCM64の有効状態プロパティ</summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        ''' <remarks>文字列 COMMON_ON(有効)、COMMON_OFF(無効)のいずれか</remarks>
        Public Property AesGcm64() As String
            Get
                Return myAesGcm64
            End Get
            Set(ByVal value As String)
                myAesGcm64 = value
            End Set
        End Property

        ''' <summary>
        ''' Key-size text for GCM64, serialized and compared like the other key-size fields.
        ''' </summary>
        Private myAesGcm64Key As String 'DEBUG:追加
        ''' <summary>AES128 GCM 64のキーサイズプロパティ</summary>
        ''' <value>キーサイズ</value>
        ''' <returns>キーサイズ</returns>
        ''' <remarks>文字列 128(128ビット)、192(192ビット)、256(256ビット)、128_192(128/192ビット)、192_256(192/256ビット)、All(全てのビット)のいずれか</remarks>
        Public Property AesGcm64Key() As String
            Get
                Return myAesGcm64Key
            End Get
            Set(ByVal value As String)
                myAesGcm64Key = value
            End Set
        End Property

        ''' <summary>
        ''' Backing text for the GMAC switch, read as Boolean through IsAesGmac.
        ''' </summary>
        Private myAesGmac As String
        ''' <summary>AES128 GMAC の有効状態プロパティ</summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        ''' <remarks>文字列 COMMON_ON(有効)、COMMON_OFF(無効)のいずれか</remarks>
        Public Property AesGmac() As String
            Get
                Return myAesGmac
            End Get
            Set(ByVal value As String)
                myAesGmac = value
            End Set
        End Property

        ''' <summary>
        ''' Key-size text for GMAC, stored and compared as written.
        ''' </summary>
        Private myAesGmacKey As String
        ''' <summary>AES128 GMAC のキーサイズプロパティ</summary>
        ''' <value>キーサイズ</value>
        ''' <returns>キーサイズ</returns>
        ''' <remarks>文字列 128(128ビット)、192(192ビット)、256(256ビット)、128_192(128/192ビット)、192_256(192/256ビット)、All(全てのビット)のいずれか</remarks>
        Public Property AesGmacKey() As String
            Get
                Return myAesGmacKey
            End Get
            Set(ByVal value As String)
                myAesGmacKey = value
            End Set
        End Property

        ''' <summary>
        ''' Backing text for the NULL encryption switch, read as Boolean through IsAesNull.
        ''' </summary>
        Private myAesNull As String
        ''' <summary>NULL暗号化の有効設定</summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        ''' <remarks>文字列 COMMON_ON(有効)、COMMON_OFF(無効)のいずれか</remarks>
        Public Property AesNull() As String
            Get
                Return myAesNull
            End Get
            Set(ByVal value As String)
                myAesNull = value
            End Set
        End Property
#End Region


#Region "コンストラクタ"

        ''' <summary>
        ''' XmlSerializer calls this constructor first and then overwrites only the elements found
        ''' in the XML, so a missing element keeps the value set here rather than Nothing. Equals
        ''' needs that because it calls String.Equals on this object's fields.
        ''' </summary>
        Public Sub New()
            myDesCbc = COMMON_OFF
            myDes3Cbc = COMMON_OFF
            myAesCbc = COMMON_OFF
            ' The key-size fields start as COMMON_OFF as well, so a new object's key sizes read
            ' "Off" until they are assigned.
            myAesCbcKey = COMMON_OFF
            myAesCtr = COMMON_OFF
            myAesCtrKey = COMMON_OFF
            myAesGcm = COMMON_OFF
            myAesGcmKey = COMMON_OFF
            myAesGcm64 = COMMON_OFF 'DEBUG:追加
            myAesGcm64Key = COMMON_OFF 'DEBUG:追加
            myAesGmac = COMMON_OFF
            myAesGmacKey = COMMON_OFF
            myAesNull = COMMON_OFF
        End Sub

#End Region

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーされた暗号化強度アルゴリズムオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEspEncryptionAlgorithmInfo
            ' The new instance is filled through the public properties after its own constructor
            ' has run, so every field is overwritten with the source's value. Sharing the same
            ' string instances does not link the objects, because strings cannot be changed in
            ' place.
            Dim werValue As New CEspEncryptionAlgorithmInfo
            With werValue
                .DesCbc = Me.DesCbc
                .Des3Cbc = Me.Des3Cbc
                .AesCbc = Me.AesCbc
                .AesCbcKey = Me.AesCbcKey
                .AesCtr = Me.AesCtr
                .AesCtrKey = Me.AesCtrKey
                .AesGcm = Me.AesGcm
                .AesGcmKey = Me.AesGcmKey
                .AesGcm64 = Me.AesGcm64 'DEBUG:追加
                .AesGcm64Key = Me.AesGcm64Key 'DEBUG:追加
                .AesGmac = Me.AesGmac
                .AesGmacKey = Me.AesGmacKey
                .AesNull = Me.AesNull
            End With
            Return werValue
        End Function

        ''' <summary>
        ''' 等価判定処理
        ''' </summary>
        ''' <param name="objInfo">暗号化アルゴリズムのオブジェクト</param>
        ''' <returns>True:等価</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CEspEncryptionAlgorithmInfo) As Boolean

            ' Walks the thirteen fields in a fixed order and returns False at the first mismatch.
            ' String.Equals is ordinal and case-sensitive, so "on" does not equal "On". objInfo
            ' must not be Nothing, because With dereferences it.
            With objInfo
                ' If objInfo's field is Nothing the call returns False. If this object's field is
                ' Nothing it raises NullReferenceException, since the method is invoked on that
                ' field.
                If Me.DesCbc.Equals(.DesCbc) = False Then Return False
                If Me.Des3Cbc.Equals(.Des3Cbc) = False Then Return False
                If Me.AesCbc.Equals(.AesCbc) = False Then Return False
                If Me.AesCbcKey.Equals(.AesCbcKey) = False Then Return False
                If Me.AesCtr.Equals(.AesCtr) = False Then Return False
                If Me.AesCtrKey.Equals(.AesCtrKey) = False Then Return False
                If Me.AesGcm.Equals(.AesGcm) = False Then Return False
                If Me.AesGcmKey.Equals(.AesGcmKey) = False Then Return False
                If Me.AesGcm64.Equals(.AesGcm64) = False Then Return False 'DEBUG:追加
                If Me.AesGcm64Key.Equals(.AesGcm64Key) = False Then Return False 'DEBUG:追加
                If Me.AesGmac.Equals(.AesGmac) = False Then Return False
                If Me.AesGmacKey.Equals(.AesGmacKey) = False Then Return False
                If Me.AesNull.Equals(.AesNull) = False Then Return False
            End With
            ' Reached only after all thirteen fields matched.
            Return True
        End Function

        ''' <summary>
        ''' DES CBCの有効状態設定
        ''' </summary>
        ''' <value>True:有効</value>
        ''' <returns>True:有効</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsDesCbc() As Boolean
            Get
                ' The field itself is normalised before the test, so reading IsDesCbc can change
                ' what DesCbc and Equals report afterwards. Example: after DesCbc = "", IsDesCbc
                ' returns False and DesCbc now returns "Off".
                If String.IsNullOrEmpty(myDesCbc) Then
                    myDesCbc = COMMON_OFF
                End If
                ' Any text other than COMMON_ON counts as disabled. Example: an unexpected value
                ' such as "1" gives False and is left in the field as it was.
                If myDesCbc = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Only COMMON_ON or COMMON_OFF is stored, so values set through this property are
                ' always one of the two recognised strings.
                If value = True Then
                    myDesCbc = COMMON_ON
                Else
                    myDesCbc = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 3DES CBCの有効状態設定
        ''' </summary>
        ''' <value>True:有効</value>
        ''' <returns>True:有効</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsDes3Cbc() As Boolean
            Get
                ' Same normalise-then-test steps as IsDesCbc, applied to myDes3Cbc. A Nothing or
                ' empty field becomes COMMON_OFF when read.
                If String.IsNullOrEmpty(myDes3Cbc) Then
                    myDes3Cbc = COMMON_OFF
                End If
                If myDes3Cbc = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myDes3Cbc = COMMON_ON
                Else
                    myDes3Cbc = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' AES128 CBCの有効状態設定
        ''' </summary>
        ''' <value>True:有効</value>
        ''' <returns>True:有効</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAesCbc() As Boolean
            Get
                ' Normalises myAesCbc the same way. The key size in myAesCbcKey is not consulted,
                ' so it can hold any text while this reads False.
                If String.IsNullOrEmpty(myAesCbc) Then
                    myAesCbc = COMMON_OFF
                End If
                If myAesCbc = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myAesCbc = COMMON_ON
                Else
                    myAesCbc = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' AES128 CTRの有効状態設定
        ''' </summary>
        ''' <value>True:有効</value>
        ''' <returns>True:有効</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAesCtr() As Boolean
            Get
                ' Rewrites an empty or Nothing myAesCtr to COMMON_OFF, then compares it with
                ' COMMON_ON.
                If String.IsNullOrEmpty(myAesCtr) Then
                    myAesCtr = COMMON_OFF
                End If
                If myAesCtr = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myAesCtr = COMMON_ON
                Else
                    myAesCtr = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' AES128 GCMの有効状態設定
        ''' </summary>
        ''' <value>True:有効</value>
        ''' <returns>True:有効</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAesGcm() As Boolean
            Get
                ' Same pattern for myAesGcm. Because the getter writes to the field, reading it
                ' before a comparison can turn "" into "Off" and change the Equals result.
                If String.IsNullOrEmpty(myAesGcm) Then
                    myAesGcm = COMMON_OFF
                End If
                If myAesGcm = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myAesGcm = COMMON_ON
                Else
                    myAesGcm = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' AES128 GCM64の有効状態設定
        ''' </summary>
        ''' <value>True:有効</value>
        ''' <returns>True:有効</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAesGcm64() As Boolean
            Get
                ' Same normalise-then-test steps for the GCM64 switch.
                If String.IsNullOrEmpty(myAesGcm64) Then
                    myAesGcm64 = COMMON_OFF
                End If
                If myAesGcm64 = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myAesGcm64 = COMMON_ON
                Else
                    myAesGcm64 = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' AES NULL暗号化方式の有効状態設定
        ''' </summary>
        ''' <value>True:有効</value>
        ''' <returns>True:有効</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAesNull() As Boolean
            Get
                ' Same pattern for the NULL encryption switch. The result is True only for the
                ' exact text COMMON_ON.
                If String.IsNullOrEmpty(myAesNull) Then
                    myAesNull = COMMON_OFF
                End If
                If myAesNull = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myAesNull = COMMON_ON
                Else
                    myAesNull = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' AES128 GMACの有効状態設定
        ''' </summary>
        ''' <value>True:有効</value>
        ''' <returns>True:有効</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAesGmac() As Boolean
            Get
                ' Same pattern for the GMAC switch, with the field rewritten to COMMON_OFF when it
                ' is empty or Nothing.
                If String.IsNullOrEmpty(myAesGmac) Then
                    myAesGmac = COMMON_OFF
                End If
                If myAesGmac = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myAesGmac = COMMON_ON
                Else
                    myAesGmac = COMMON_OFF
                End If
            End Set
        End Property


    End Class

#End Region

#Region "<<TCPスタック - フィルタ設定>>"

    ' Address Range Listの個要素を定義するクラスです
    <XmlType(TypeName:="AddressRange")> _
    Public Class CFilteringAddressRange
        Private Const INITIAL_RANGE As String = "0.0.0.0"

        ' NICが利用するXMLにシリアライズされるプロパティです
#Region "DataClass XMLSerializer Property"

        ''' <summary>
        ''' The index is text that is copied and compared as written. This class does not derive it
        ''' from the element's position in CFilteringAddressRangeList.
        ''' </summary>
        Private myIndex As String
        ''' <summary>インデックス値</summary>
        ''' <value>インデックス値</value>
        ''' <returns>インデックス値</returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Private myStartAddress As String
        ''' <summary>開始アドレス</summary>
        ''' <value>開始アドレス</value>
        ''' <returns>開始アドレス</returns>
        ''' <remarks></remarks>
        Public Property StartAddress() As String
            Get
                Return myStartAddress
            End Get
            Set(ByVal value As String)
                myStartAddress = value
            End Set
        End Property

        Private myEndAddress As String
        ''' <summary>終了アドレス</summary>
        ''' <value>終了アドレス</value>
        ''' <returns>終了アドレス</returns>
        ''' <remarks></remarks>
        Public Property EndAddress() As String
            Get
                Return myEndAddress
            End Get
            Set(ByVal value As String)
                myEndAddress = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' The three fields start as "" rather than Nothing, so Equals can call String.Equals on
        ''' them right after construction or after deserializing XML that omits an element.
        ''' </summary>
        Public Sub New()
            myIndex = ""
            myStartAddress = ""
            myEndAddress = ""
        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>インデックス要素</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFilteringAddressRange
            ' Produces a separate element with the same three strings.
            ' CFilteringAddressRangeList.Copy relies on it for each entry.
            Dim werValue As New CFilteringAddressRange
            With werValue
                .Index = Me.Index
                .StartAddress = Me.StartAddress
                .EndAddress = Me.EndAddress
            End With
            Return werValue
        End Function

        ''' <summary>
        ''' 等価判定処理
        ''' </summary>
        ''' <param name="objInfo">アドレスレンジ要素</param>
        ''' <returns>True:等価</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFilteringAddressRange) As Boolean

            ' objInfo must be non-Nothing, since With dereferences it. Index is checked first, so
            ' entries at different indexes differ even when their addresses match.
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.StartAddress.Equals(.StartAddress) = False Then Return False
                If Me.EndAddress.Equals(.EndAddress) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>Rangeの内容を初期状態にする</summary>
        ''' <remarks></remarks>
        Public Sub ClearRange()
            'システム初期状態にリセット
            myStartAddress = INITIAL_RANGE
            myEndAddress = INITIAL_RANGE
        End Sub

    End Class

    ' Address Range List と Address Rangeを定義するクラスです
    <XmlType(TypeName:="AddressRangeList")> _
    Public Class CFilteringAddressRangeList
        Inherits CollectionBase
        'デフォルトプロパティ
        Default Public Property Item(ByVal index As Integer) As CFilteringAddressRange
            Get
                ' Reads CollectionBase's underlying list. An index outside 0 to Count-1 raises
                ' ArgumentOutOfRangeException, and the cast assumes only CFilteringAddressRange
                ' objects were stored.
                Return CType(List.Item(index), CFilteringAddressRange)
            End Get
            Set(ByVal Value As CFilteringAddressRange)
                List.Item(index) = Value
            End Set
        End Property
        'Addメソッド
        Public Function Add(ByVal value As CFilteringAddressRange) As Integer
            ' Returns the zero-based slot of the new element, equal to the Count before the call.
            ' Example: adding to a list of two returns 2.
            Add = List.Add(value)
        End Function
        'IndexOfメソッド
        Public Function IndexOf(ByVal value As CFilteringAddressRange) As Integer
            ' List.IndexOf matches with Object.Equals, which the typed Equals of
            ' CFilteringAddressRange does not override, so only the same instance is found, not an
            ' equal one.
            IndexOf = List.IndexOf(value)
        End Function
        'Insertメソッド
        Public Sub Insert(ByVal index As Integer, ByVal value As CFilteringAddressRange)
            List.Insert(index, value)
        End Sub
        'Removeメソッド
        Public Sub Remove(ByVal value As CFilteringAddressRange)
            ' Removes by reference, like IndexOf. A separate range with the same contents is not
            ' found, and nothing is removed.
            List.Remove(value)
        End Sub
        'Containsメソッド
        Public Function Contains(ByVal value As CFilteringAddressRange) As Boolean
            ' Also matches by reference, so passing a Copy of an element yields False.
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>アドレスレンジ要素リスト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFilteringAddressRangeList
            ' Each element is duplicated by its own Copy, so edits to the copied ranges do not
            ' reach this list. Add appends, so the order is preserved.
            Dim werValue As New CFilteringAddressRangeList
            With werValue
                ' For an empty list the body never runs, and a new empty list is returned.
                For index As Integer = 0 To Me.Count - 1
                    .Add(Me.Item(index).Copy)
                Next
            End With
            Copy = werValue
        End Function

        ''' <summary>
        ''' 等価判定処理
        ''' </summary>
        ''' <param name="objInfo">アドレスレンジ要素リスト</param>
        ''' <returns>True:等価</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFilteringAddressRangeList) As Boolean

            ' Unlike the element-level Equals methods, this one accepts Nothing and returns False.
            If objInfo Is Nothing Then Return False
            ' Lengths are compared first, which keeps the loop below inside objInfo's bounds.
            ' Example: lists of 2 and 3 entries are unequal even when the first two match.
            If objInfo.Count <> Me.Count Then Return False
            With objInfo
                ' Matching is positional, so the same ranges in another order are unequal.
                ' Example: [A, B] against [B, A] fails at index 0.
                For index As Integer = 0 To Me.Count - 1
                    ' Equals is called on objInfo's element with this list's element as the
                    ' argument, so objInfo's entries must be non-Nothing.
                    If .Item(index).Equals(Me.Item(index)) = False Then
                        Return False
                    End If
                Next
            End With
            Return True
        End Function

    End Class
#End Region

#Region "<<FTPクライアント - プロキシ設定>>"
    ''' <summary>
    ''' Proxy server address and port for the FTP client, both as text. PortNo is never parsed here,
    ''' so "" or non-numeric text passes through Copy and Equals unchanged.
    ''' </summary>
    <XmlType(TypeName:="Proxy")> _
    Public Class CFtpClientProxy

        ' NICが利用するXMLにシリアライズされるプロパティです
#Region "DataClass XMLSerializer Property"

        Private myServerAddress As String
        ''' <summary>プロキシサーバーアドレス</summary>
        ''' <value>プロキシサーバーアドレス</value>
        ''' <returns>プロキシサーバーアドレス</returns>
        ''' <remarks></remarks>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        Private myPortNo As String
        ''' <summary>ポート番号</summary>
        ''' <value>ポート番号</value>
        ''' <returns>ポート番号</returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Both start as "" so that Equals on a fresh or partly deserialized instance never meets
        ''' Nothing.
        ''' </summary>
        Public Sub New()
            myServerAddress = ""
            myPortNo = ""
        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>プロキシー情報要素オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFtpClientProxy
            Dim werValue As New CFtpClientProxy
            With werValue
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
            End With
            Return werValue
        End Function

        ''' <summary>
        ''' 等価判定処理
        ''' </summary>
        ''' <param name="objInfo">プロキシー情報要素オブジェクト</param>
        ''' <returns>True:等価</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFtpClientProxy) As Boolean

            ' Compares ServerAddress and then PortNo with ordinal String.Equals. objInfo must be
            ' non-Nothing.
            With objInfo
                If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
            End With
            Return True
        End Function

    End Class
#End Region

#Region "<<FTPプリント - パスワード変更>>"
    ''' <summary>
    ''' Holds the current password, the new password and an On/Off flag for the initial password.
    ''' All three are serialized, and IsInitialPassword offers the flag as a Boolean.
    ''' </summary>
    <XmlType(TypeName:="FtpPrintPasswordChange")> _
    Public Class CFtpPrintPasswordChange

#Region "Constructor"
        ''' <summary>
        ''' インスタンスの初期化をします
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The flag must start as a non-Nothing value because the IsInitialPassword getter
            ' calls Equals on it without an empty check.
            myCurrentPassword = ""
            myPassword = ""
            myInitialPassword = InitialPassword_Off
        End Sub
#End Region

        ' NICが利用するXMLにシリアライズされるプロパティです
#Region "DataClass XMLSerializer Property"

        Private myCurrentPassword As String
        ''' <summary>現在のパスワードプロパティ</summary>
        ''' <value>現在のパスワード</value>
        ''' <returns>現在のパスワード</returns>
        ''' <remarks></remarks>
        Public Property CurrentPassword() As String
            Get
                Return myCurrentPassword
            End Get
            Set(ByVal value As String)
                myCurrentPassword = value
            End Set
        End Property

        Private myPassword As String
        ''' <summary>新しいパスワードプロパティ</summary>
        ''' <value>新しいパスワード</value>
        ''' <returns>新しいパスワード</returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        '初期パスワードのStringEnumの定義
        Public Const InitialPassword_On As String = "On"
        ''' <summary>
        ''' These are the only strings the IsInitialPassword setter writes. The getter reads any
        ''' other text as False.
        ''' </summary>
        Public Const InitialPassword_Off As String = "Off"
        Private myInitialPassword As String
        ''' <summary>初期パスワード有効プロパティ</summary>
        ''' <value>初期パスワード有効設定</value>
        ''' <returns>初期パスワード有効設定</returns>
        ''' <remarks></remarks>
        Public Property InitialPassword() As String
            Get
                Return myInitialPassword
            End Get
            Set(ByVal value As String)
                myInitialPassword = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>FTPプリント - パススワード変更のオプジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFtpPrintPasswordChange
            ' All three strings are carried over, the passwords included, so the copy compares
            ' equal to its source.
            Dim werValue As New CFtpPrintPasswordChange
            With werValue
                .CurrentPassword = Me.CurrentPassword
                .Password = Me.Password
                .InitialPassword = Me.InitialPassword
            End With
            Return werValue
        End Function

        ''' <summary>
        ''' 等価判定処理
        ''' </summary>
        ''' <param name="objInfo">FTPプリント - パススワード変更のオプジェクト</param>
        ''' <returns>True:等価</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFtpPrintPasswordChange) As Boolean

            ' The password texts are part of the comparison. Objects that differ only in the typed
            ' password are unequal.
            With objInfo
                If Me.CurrentPassword.Equals(.CurrentPassword) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.InitialPassword.Equals(.InitialPassword) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>デフォルトの初期パスワードチェック状態判定</summary>
        ''' <value>デフォルトの初期パスワードチェック状態</value>
        ''' <returns>デフォルトの初期パスワードチェック状態</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsInitialPassword() As Boolean
            Get
                ' There is no empty check here, unlike the IsXxx getters in the other classes. A
                ' Nothing field raises NullReferenceException, while "" or any text other than
                ' "On" gives False.
                If myInitialPassword.Equals(InitialPassword_On) = True Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, so after a Boolean assignment the flag always
                ' holds a recognised value.
                If value = True Then
                    myInitialPassword = InitialPassword_On
                Else
                    myInitialPassword = InitialPassword_Off
                End If
            End Set

        End Property
    End Class
#End Region

#Region "<<IPSec-鍵交換設定>>"
    ''' <summary>
    ''' Top-level key exchange settings: a list of CIkeInfo entries, a lifetime that the
    ''' documentation describes as seconds but which is stored as text, and a Diffie-Hellman group
    ''' name.
    ''' </summary>
    <XmlType(TypeName:="Ike")> _
    Public Class CIke

#Region "Constructor"
        ''' <summary>
        ''' インスタンスの初期化をします
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Created here so IkeInfoList is not Nothing after construction. Copy and Equals call
            ' into it without checking.
            myIkeInfoList = New CIkeInfoList
            ' The default lifetime is the string "28800". It is never converted or range-checked
            ' in this class.
            myEffectiveTime = "28800"
            ' Only Group1 and Group2 are declared for this class, and Group2 is the default. CIke1
            ' declares its own larger set under the same names.
            myDiffieHellmanGroup = DiffieHellmanGroup_Group2

        End Sub
#End Region

        ' NICが利用するXMLにシリアライズされるプロパティです
#Region "DataClass XMLSerializer Property"

        Private myIkeInfoList As CIkeInfoList
        ''' <summary>ユーザー定義リストプロパティ</summary>
        ''' <value>ユーザー定義リスト</value>
        ''' <returns>ユーザー定義リスト</returns>
        ''' <remarks></remarks>
        Public Property IkeInfoList() As CIkeInfoList
            Get
                Return (myIkeInfoList)
            End Get
            Set(ByVal value As CIkeInfoList)
                ' Replaces the whole list by reference. The value must stay non-Nothing, because
                ' Copy and Equals use its members directly.
                myIkeInfoList = value
            End Set
        End Property

        Private myEffectiveTime As String
        ''' <summary>有効時間 秒数</summary>
        ''' <value>有効時間 秒数</value>
        ''' <returns>有効時間 秒数</returns>
        ''' <remarks></remarks>
        Public Property EffectiveTime() As String
            Get
                Return myEffectiveTime
            End Get
            Set(ByVal value As String)
                myEffectiveTime = value
            End Set
        End Property

        '「差異ヘルマン・グループ」のStringEnumの定義
        Public Const DiffieHellmanGroup_Group1 As String = "Group1"
        Public Const DiffieHellmanGroup_Group2 As String = "Group2"

        Private myDiffieHellmanGroup As String
        ''' <summary>Diffie-Hellman グループプロパティ</summary>
        ''' <value>Diffie-Hellman グループ</value>
        ''' <returns>Diffie-Hellman グループ</returns>
        ''' <remarks></remarks>
        Public Property DiffieHellmanGroup() As String
            Get
                Return myDiffieHellmanGroup
            End Get
            Set(ByVal value As String)
                myDiffieHellmanGroup = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>IPSec-鍵交換設定のオプジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIke
            ' CIkeInfoList.Copy copies each CIkeInfo in turn, so the new CIke shares no list or
            ' entry with this one.
            Dim werValue As New CIke
            With werValue
                .IkeInfoList = Me.IkeInfoList.Copy
                .EffectiveTime = Me.EffectiveTime
                .DiffieHellmanGroup = Me.DiffieHellmanGroup
            End With
            Return werValue
        End Function

        ''' <summary>
        ''' 等価判定処理
        ''' </summary>
        ''' <param name="objInfo">IPSec-鍵交換設定</param>
        ''' <returns>True:等価</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIke) As Boolean

            ' Compares the entry list first, element by element and in order, then the two
            ' strings. objInfo must be non-Nothing, but a Nothing list inside it is answered False
            ' by the list Equals.
            With objInfo
                If Me.IkeInfoList.Equals(.IkeInfoList) = False Then Return False
                If Me.EffectiveTime.Equals(.EffectiveTime) = False Then Return False
                If Me.DiffieHellmanGroup.Equals(.DiffieHellmanGroup) = False Then Return False
            End With
            Return True
        End Function

    End Class
#End Region

#Region "<<IPSec-IKE1定義>>"
    ''' <summary>
    ''' IKE1 settings: an On/Off use flag, nested encryption and authentication algorithm objects, a
    ''' lifetime string, a Diffie-Hellman group name and a negotiation mode text.
    ''' </summary>
    <XmlType(TypeName:="Ike1")> _
    Public Class CIke1

#Region "Constructor"
        ''' <summary>
        ''' インスタンスの初期化をします
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' COMMON_OFF is declared further down in this class. A constant is visible throughout
            ' its class, whatever its position.
            myEntry = COMMON_OFF
            ' The nested objects are created immediately so that Copy and Equals can call into
            ' them without checking for Nothing.
            myEncryptionAlgorithmInfo = New CEncryptionAlgorithmInfo
            myEspAuthAlgorithmInfo = New CEspAuthAlgorithmInfo
            ' The default lifetime is the string "600". This class does not parse it or bound it.
            myEffectiveTime = "600"
            myDiffieHellmanGroup = DiffieHellmanGroup_Group1
            myNegotiationMode = COMMON_OFF

        End Sub
#End Region

        ' NICが利用するXMLにシリアライズされるプロパティです
#Region "DataClass XMLSerializer Property"

        '「使用するかしないか」のStringEnumの定義
        Public Const COMMON_ON As String = "On"     '有効
        ''' <summary>
        ''' These constants belong to CIke1. IsEntry compares against them and stores them.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"   '無効

        Private myEntry As String
        ''' <summary>IKE1は使用するか プロパティ</summary>
        ''' <value>使用するか</value>
        ''' <returns>使用するか</returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Private myEncryptionAlgorithmInfo As CEncryptionAlgorithmInfo
        ''' <summary>暗号化アルゴリズム・ユーザー定義色プロパティ</summary>
        ''' <value>暗号化アルゴリズム・ユーザー定義色</value>
        ''' <returns>暗号化アルゴリズム・ユーザー定義色</returns>
        ''' <remarks></remarks>
        Public Property EncryptionAlgorithmInfo() As CEncryptionAlgorithmInfo
            Get
                Return myEncryptionAlgorithmInfo
            End Get
            Set(ByVal value As CEncryptionAlgorithmInfo)
                ' Keeps the caller's instance by reference, so later changes made through that
                ' reference appear here. Only Copy yields an independent object.
                myEncryptionAlgorithmInfo = value
            End Set
        End Property

        Private myEspAuthAlgorithmInfo As CEspAuthAlgorithmInfo
        ''' <summary>認証アルゴリズムプロパティ</summary>
        ''' <value>認証アルゴリズム</value>
        ''' <returns>認証アルゴリズム</returns>
        ''' <remarks></remarks>
        Public Property EspAuthAlgorithmInfo() As CEspAuthAlgorithmInfo
            Get
                Return myEspAuthAlgorithmInfo
            End Get
            Set(ByVal value As CEspAuthAlgorithmInfo)
                myEspAuthAlgorithmInfo = value
            End Set
        End Property

        Private myEffectiveTime As String
        ''' <summary>有効時間 秒数</summary>
        ''' <value>有効時間 秒数</value>
        ''' <returns>有効時間 秒数</returns>
        ''' <remarks></remarks>
        Public Property EffectiveTime() As String
            Get
                Return myEffectiveTime
            End Get
            Set(ByVal value As String)
                myEffectiveTime = value
            End Set
        End Property
        '「差異ヘルマン・グループ」のStringEnumの定義
        Public Const DiffieHellmanGroup_Group1 As String = "Group1"
        ''' <summary>
        ''' Group names are plain text. Neither the property nor Equals checks that
        ''' DiffieHellmanGroup is one of these constants.
        ''' </summary>
        Public Const DiffieHellmanGroup_Group2 As String = "Group2"
        Public Const DiffieHellmanGroup_Group5 As String = "Group5"
        Public Const DiffieHellmanGroup_Group14 As String = "Group14"
        Public Const DiffieHellmanGroup_Group15 As String = "Group15"
        Public Const DiffieHellmanGroup_Group16 As String = "Group16"
        Public Const DiffieHellmanGroup_Group17 As String = "Group17"
        Public Const DiffieHellmanGroup_Group18 As String = "Group18"
        Public Const DiffieHellmanGroup_Group19 As String = "Group19"
        Public Const DiffieHellmanGroup_Group20 As String = "Group20"
        Public Const DiffieHellmanGroup_Group21 As String = "Group21"
        Public Const DiffieHellmanGroup_Group22 As String = "Group22"
        Public Const DiffieHellmanGroup_Group23 As String = "Group23"
        Public Const DiffieHellmanGroup_Group24 As String = "Group24"

        Private myDiffieHellmanGroup As String
        ''' <summary>Diffie-Hellman グループプロパティ</summary>
        ''' <value>Diffie-Hellman グループ</value>
        ''' <returns>Diffie-Hellman グループ</returns>
        ''' <remarks></remarks>
        Public Property DiffieHellmanGroup() As String
            Get
                Return myDiffieHellmanGroup
            End Get
            Set(ByVal value As String)
                myDiffieHellmanGroup = value
            End Set
        End Property

        ''' <summary>
        ''' Values meant for NegotiationMode. They are compared as text by Equals and not checked
        ''' when assigned.
        ''' </summary>
        Public Const NegotiationMode_Main As String = "Main"
        Public Const NegotiationMode_Aggressive As String = "Aggressive"

        Private myNegotiationMode As String
        ''' <summary>Negotiation Modeプロパティ</summary>
        ''' <value>Negotiation Mode</value>
        ''' <returns>Negotiation Mode</returns>
        ''' <remarks></remarks>
        Public Property NegotiationMode() As String
            Get
                Return myNegotiationMode
            End Get
            Set(ByVal value As String)
                myNegotiationMode = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>IPSec-鍵交換設定のオプジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIke1
            ' The nested algorithm objects come from their own Copy results instead of being
            ' shared by reference. The four strings are shared, which does not tie the objects
            ' together because strings are immutable.
            Dim werValue As New CIke1
            With werValue
                .Entry = Me.Entry
                .EncryptionAlgorithmInfo = Me.EncryptionAlgorithmInfo.Copy
                .EspAuthAlgorithmInfo = Me.EspAuthAlgorithmInfo.Copy
                .EffectiveTime = Me.EffectiveTime
                .DiffieHellmanGroup = Me.DiffieHellmanGroup
                .NegotiationMode = Me.NegotiationMode
            End With
            Return werValue
        End Function

        ''' <summary>
        ''' 等価判定処理
        ''' </summary>
        ''' <param name="objInfo">IPSec-鍵交換設定</param>
        ''' <returns>True:等価</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIke1) As Boolean

            ' Returns False at the first difference, checking Entry, then the two nested objects
            ' through their own Equals, then the three strings. objInfo and this object's fields
            ' must be non-Nothing.
            With objInfo
                If Me.Entry.Equals(.Entry) = False Then Return False
                If Me.EncryptionAlgorithmInfo.Equals(.EncryptionAlgorithmInfo) = False Then Return False
                If Me.EspAuthAlgorithmInfo.Equals(.EspAuthAlgorithmInfo) = False Then Return False
                If Me.EffectiveTime.Equals(.EffectiveTime) = False Then Return False
                If Me.DiffieHellmanGroup.Equals(.DiffieHellmanGroup) = False Then Return False
                If Me.NegotiationMode.Equals(.NegotiationMode) = False Then Return False
            End With
            Return True
        End Function


        ''' <summary>IKE1の使用設定状態</summary>
        ''' <value>True : 使用する</value>
        ''' <returns>True : 使用する</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' A missing Entry is rewritten to COMMON_OFF in the field before the test.
                ' Example: Entry = "" reads as False, and Entry then returns "Off".
                If String.IsNullOrEmpty(myEntry) Then
                    myEntry = COMMON_OFF
                End If
                If myEntry = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Stores only COMMON_ON or COMMON_OFF, so the serialized Entry stays within the
                ' two recognised values.
                If value = True Then
                    myEntry = COMMON_ON
                Else
                    myEntry = COMMON_OFF
                End If
            End Set
        End Property


    End Class
#End Region

#Region "<<IPSec-IKE2定義>>"
    ''' <summary>
    ''' IKE2 settings, like CIke1 but with a nested CDiffieHellman object instead of a group string,
    ''' and without a negotiation mode.
    ''' </summary>
    <XmlType(TypeName:="Ike2")> _
    Public Class CIke2

#Region "Constructor"
        ''' <summary>
        ''' インスタンスの初期化をします
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myEntry = COMMON_OFF
            myEncryptionAlgorithmInfo = New CEncryptionAlgorithmInfo
            myEspAuthAlgorithmInfo = New CEspAuthAlgorithmInfo
            myEffectiveTime = "600"
            ' The Diffie-Hellman setting is an object here. It is built up front so Copy and
            ' Equals can call into it.
            myDiffieHellman = New CDiffieHellman

        End Sub
#End Region

        ' NICが利用するXMLにシリアライズされるプロパティです
#Region "DataClass XMLSerializer Property"

        '「使用するかしないか」のStringEnumの定義
        Public Const COMMON_ON As String = "On"     '有効
        Public Const COMMON_OFF As String = "Off"   '無効

        Private myEntry As String
        ''' <summary>IKE2は使用するか プロパティ</summary>
        ''' <value>使用するか</value>
        ''' <returns>使用するか</returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Private myEncryptionAlgorithmInfo As CEncryptionAlgorithmInfo
        ''' <summary>暗号化アルゴリズム・ユーザー定義色プロパティ</summary>
        ''' <value>暗号化アルゴリズム・ユーザー定義色</value>
        ''' <returns>暗号化アルゴリズム・ユーザー定義色</returns>
        ''' <remarks></remarks>
        Public Property EncryptionAlgorithmInfo() As CEncryptionAlgorithmInfo
            Get
                Return myEncryptionAlgorithmInfo
            End Get
            Set(ByVal value As CEncryptionAlgorithmInfo)
                myEncryptionAlgorithmInfo = value
            End Set
        End Property

        Private myEspAuthAlgorithmInfo As CEspAuthAlgorithmInfo
        ''' <summary>認証アルゴリズムプロパティ</summary>
        ''' <value>認証アルゴリズム</value>
        ''' <returns>認証アルゴリズム</returns>
        ''' <remarks></remarks>
        Public Property EspAuthAlgorithmInfo() As CEspAuthAlgorithmInfo
            Get
                Return myEspAuthAlgorithmInfo
            End Get
            Set(ByVal value As CEspAuthAlgorithmInfo)
                myEspAuthAlgorithmInfo = value
            End Set
        End Property

        Private myEffectiveTime As String
        ''' <summary>有効時間 秒数</summary>
        ''' <value>有効時間 秒数</value>
        ''' <returns>有効時間 秒数</returns>
        ''' <remarks></remarks>
        Public Property EffectiveTime() As String
            Get
                Return myEffectiveTime
            End Get
            Set(ByVal value As String)
                myEffectiveTime = value
            End Set
        End Property

        Private myDiffieHellman As CDiffieHellman
        ''' <summary>Diffie-Hellmanプロパティ</summary>
        ''' <value>Diffie-Hellman</value>
        ''' <returns>Diffie-Hellman</returns>
        ''' <remarks></remarks>
        Public Property DiffieHellman() As CDiffieHellman
            Get
                Return myDiffieHellman
            End Get
            Set(ByVal value As CDiffieHellman)
                ' Stores the reference as given. Copy and Equals expect it to be non-Nothing.
                myDiffieHellman = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>IPSec-鍵交換設定のオプジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIke2
            ' All three nested objects are filled from their own Copy calls, while Entry and
            ' EffectiveTime are shared strings.
            Dim werValue As New CIke2
            With werValue
                .Entry = Me.Entry
                .EncryptionAlgorithmInfo = Me.EncryptionAlgorithmInfo.Copy
                .EspAuthAlgorithmInfo = Me.EspAuthAlgorithmInfo.Copy
                .EffectiveTime = Me.EffectiveTime
                .DiffieHellman = Me.DiffieHellman.Copy
            End With
            Return werValue
        End Function

        ''' <summary>
        ''' 等価判定処理
        ''' </summary>
        ''' <param name="objInfo">IPSec-鍵交換設定</param>
        ''' <returns>True:等価</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIke2) As Boolean

            ' Checks Entry, the three nested objects through their own Equals, and the lifetime
            ' string, stopping at the first mismatch.
            With objInfo
                If Me.Entry.Equals(.Entry) = False Then Return False
                If Me.EncryptionAlgorithmInfo.Equals(.EncryptionAlgorithmInfo) = False Then Return False
                If Me.EspAuthAlgorithmInfo.Equals(.EspAuthAlgorithmInfo) = False Then Return False
                If Me.EffectiveTime.Equals(.EffectiveTime) = False Then Return False
                If Me.DiffieHellman.Equals(.DiffieHellman) = False Then Return False
            End With
            Return True
        End Function


        ''' <summary>IKE2の使用設定状態</summary>
        ''' <value>True : 使用する</value>
        ''' <returns>True : 使用する</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' Same normalise-then-test steps as CIke1.IsEntry. An empty or Nothing Entry
                ' becomes COMMON_OFF in the field.
                If String.IsNullOrEmpty(myEntry) Then
                    myEntry = COMMON_OFF
                End If
                If myEntry = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEntry = COMMON_ON
                Else
                    myEntry = COMMON_OFF
                End If
            End Set
        End Property


    End Class
#End Region


#Region "<<IPSec-IKE1,2種別リスト定義>>"
    'IKE1のユーザー定義リスト定義クラス
    <XmlType(TypeName:="IkeInfo")> _
    Public Class CIkeInfo

#Region "Constructor"
        ''' <summary>
        ''' インスタンスの初期化をします
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every field starts as a non-Nothing string, so Equals can run on a fresh or partly
            ' deserialized entry.
            myIndex = ""
            ' Entry holds "True"/"False" text, not the On/Off strings used by the other classes,
            ' because IsEntry converts it with CBool and CStr. CBool of "Off" raises
            ' InvalidCastException.
            myEntry = "False"
            myEncryptionAlgorithm = EncryptionAlgorithm_Off
            myAuthenticationAlgorithm = AuthenticationAlgorithm_Off
        End Sub
#End Region

#Region "DataClass XMLSerializer Property"

        'デフォルト「Off」
        Public Const EncryptionAlgorithm_Off As String = "Off"
        ''' <summary>
        ''' "Off" is the default for both algorithm settings. All values are plain strings and are
        ''' not validated when assigned.
        ''' </summary>
        Public Const EncryptionAlgorithm_DesCbc As String = "Des_Cbc"
        Public Const EncryptionAlgorithm_3DesCbc As String = "3Des_Cbc"

        Public Const AuthenticationAlgorithm_Off As String = "Off"
        Public Const AuthenticationAlgorithm_Md5 As String = "Md5"
        Public Const AuthenticationAlgorithm_Sha1 As String = "Sha1"

        ''' <summary>
        ''' The index is text that is copied and compared verbatim. It is part of equality, so it
        ''' affects list comparisons.
        ''' </summary>
        Private myIndex As String
        ''' <summary>インデックス値</summary>
        ''' <value>インデックス値</value>
        ''' <returns>インデックス値</returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as the text "True" or "False". IsEntry reads and writes this field.
        ''' </summary>
        Private myEntry As String
        ''' <summary>使用設定状態プロパティ</summary>
        ''' <value>使用設定状態</value>
        ''' <returns>使用設定状態</returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Private myEncryptionAlgorithm As String
        ''' <summary>暗号化方式設定値</summary>
        ''' <value>暗号化方式設定の値</value>
        ''' <returns>暗号化方式設定の値</returns>
        ''' <remarks>文字列 EncryptionAlgorithm_Off(デフォルト)/EncryptionAlgorithm_DesCbc/EncryptionAlgorithm_3DesCbcのいずれか</remarks>
        Public Property EncryptionAlgorithm() As String
            Get
                Return myEncryptionAlgorithm
            End Get
            Set(ByVal value As String)
                myEncryptionAlgorithm = value
            End Set
        End Property

        Private myAuthenticationAlgorithm As String
        ''' <summary>認証アルゴリズム設定値</summary>
        ''' <value>認証アルゴリズム設定の値</value>
        ''' <returns>認証アルゴリズム設定の値</returns>
        ''' <remarks>文字列 AuthenticationAlgorithm_Off(デフォルト)/AuthenticationAlgorithm_Md5/AuthenticationAlgorithm_Sha1のいずれか</remarks>
        Public Property AuthenticationAlgorithm() As String
            Get
                Return myAuthenticationAlgorithm
            End Get
            Set(ByVal value As String)
                myAuthenticationAlgorithm = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>IPSec-種別リスト要素オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIkeInfo
            ' Builds a separate entry holding the same four strings. CIkeInfoList.Copy calls it
            ' for each element.
            Dim werValue As New CIkeInfo
            With werValue
                .Index = Me.Index
                .Entry = Me.Entry
                .EncryptionAlgorithm = Me.EncryptionAlgorithm
                .AuthenticationAlgorithm = Me.AuthenticationAlgorithm
            End With
            Return werValue
        End Function

        ''' <summary>
        ''' 等価判定処理
        ''' </summary>
        ''' <param name="objInfo">IPSecーIKE1,2: ユーザー定義要素</param>
        ''' <returns>True:等価</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIkeInfo) As Boolean

            ' Index is part of the comparison, so entries with identical settings at different
            ' indexes are unequal. objInfo must be non-Nothing.
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Entry.Equals(.Entry) = False Then Return False
                If Me.EncryptionAlgorithm.Equals(.EncryptionAlgorithm) = False Then Return False
                If Me.AuthenticationAlgorithm.Equals(.AuthenticationAlgorithm) = False Then Return False
            End With
            Return True
        End Function


        ''' <summary>使用設定状態プロパティ </summary>
        ''' <value>True : 使用する</value>
        ''' <returns>True : 使用する</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' CBool turns "True" or "False" into a Boolean and also accepts numeric text. Text
                ' such as "On" raises InvalidCastException. CIkeInfoList.IsEnable tests this
                ' value.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean yields "True" or "False", matching the constructor's spelling,
                ' so values round-trip through IsEntry.
                myEntry = CStr(Value)
            End Set
        End Property
    End Class

    'IKE1 ユーザー定義リスト定義クラス
    <XmlType(TypeName:="IkeInfoList")> _
    Public Class CIkeInfoList
        Inherits CollectionBase
        ''' <summary>
        ''' A public bound of four entries. None of this class's members compare Count with it.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 4

        'デフォルトプロパティ
        Default Public Property Item(ByVal index As Integer) As CIkeInfo
            Get
                ' An index outside 0 to Count-1 raises ArgumentOutOfRangeException. The cast
                ' assumes only CIkeInfo objects were stored.
                Return CType(List.Item(index), CIkeInfo)
            End Get
            Set(ByVal Value As CIkeInfo)
                List.Item(index) = Value
            End Set
        End Property
        'Addメソッド
        Public Function Add(ByVal value As CIkeInfo) As Integer
            ' Returns the slot of the new entry, which is the Count before the call.
            Add = List.Add(value)
        End Function
        'IndexOfメソッド
        Public Function IndexOf(ByVal value As CIkeInfo) As Integer
            ' Uses Object.Equals, which CIkeInfo's typed Equals does not override, so only the
            ' very same instance is found.
            IndexOf = List.IndexOf(value)
        End Function
        'Insertメソッド
        Public Sub Insert(ByVal index As Integer, ByVal value As CIkeInfo)
            List.Insert(index, value)
        End Sub
        'Removeメソッド
        Public Sub Remove(ByVal value As CIkeInfo)
            ' Removes by reference. An entry with equal contents but a different instance stays in
            ' the list.
            List.Remove(value)
        End Sub
        'Containsメソッド
        Public Function Contains(ByVal value As CIkeInfo) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>ユーザー定義リスト要素リスト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIkeInfoList
            ' Copies each CIkeInfo in order, so the result has the same entries in the same
            ' positions and shares none of them. An empty list yields an empty copy.
            Dim werValue As New CIkeInfoList
            With werValue
                For index As Integer = 0 To Me.Count - 1
                    .Add(Me.Item(index).Copy)
                Next
            End With
            Copy = werValue
        End Function

        ''' <summary>
        ''' 等価判定処理
        ''' </summary>
        ''' <param name="objInfo">ユーザー定義リスト要素リスト</param>
        ''' <returns>True:等価</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIkeInfoList) As Boolean

            ' A Nothing argument returns False instead of raising an exception. CIke.Equals relies
            ' on this when the other side holds no list.
            If objInfo Is Nothing Then Return False
            ' Different lengths are unequal. The check also keeps the loop below within objInfo's
            ' bounds.
            If objInfo.Count <> Me.Count Then Return False
            With objInfo
                ' The comparison is positional, index by index, so the same entries in another
                ' order are unequal.
                For index As Integer = 0 To Me.Count - 1
                    If .Item(index).Equals(Me.Item(index)) = False Then
                        Return False
                    End If
                Next
            End With
            Return True
        End Function

        ''' <summary>使用設定状態の要素があるか判定</summary>
        ''' <returns>True : 使用する要素あり、False : 使用する要素なし</returns>
        ''' <remarks></remarks>
        Public Function IsEnable() As Boolean
            ' Scans in order and returns True at the first entry whose IsEntry is True, and
            ' returns False for an empty list. Example: entries with Entry "False", "True" return
            ' True at index 1. Each test goes through CBool, so an entry whose Entry text cannot
            ' convert raises InvalidCastException here.
            For index As Integer = 0 To Count - 1
                If Me.Item(index).IsEntry = True Then
                    Return True
                End If
            Next
            Return False
        End Function
    End Class

#End Region

End Namespace
