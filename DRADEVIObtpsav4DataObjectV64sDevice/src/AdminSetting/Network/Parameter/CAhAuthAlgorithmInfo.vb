' Holds switches for the MD5, SHA-1, SHA-2, AES-XCBC and AES-GMAC algorithms, plus two length
' selections (Sha2Key and AesGmacKey). All of them are strings that serialize to XML under the
' class's namespace. Each algorithm switch has an XmlIgnore Boolean Is* view: its getter treats an
' empty value as "Off" and its setter writes "On" or "Off". The two length strings have no Boolean
' view and pass through unchanged. Copy and Equals treat all seven strings alike, one by one.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Only the seven string properties are written to XML. The Is* properties are excluded by
    ''' XmlIgnore, and constants are never serialized.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV64s.Device.AdminSetting.Network.Parameter")>
    Public Class CAhAuthAlgorithmInfo

        ''' <summary>MD5</summary>
        Private myMd5 As String = COMMON_OFF

        ''' <summary>SHA-1</summary>
        Private mySha1 As String = COMMON_OFF

        ''' <summary>SHA-2</summary>
        Private mySha2 As String = COMMON_OFF

        ''' <summary>ダイジェスト長</summary>
        Private mySha2Key As String = COMMON_OFF

        ''' <summary>AES-XCBC</summary>
        Private myAesXcbc As String = COMMON_OFF

        ''' <summary>AES-GMAC</summary>
        Private myAesGmac As String = COMMON_OFF

        ''' <summary>鍵長</summary>
        Private myAesGmacKey As String = COMMON_OFF

        ' 機能状態
        Public Const COMMON_ON = "On"
        ''' <summary>
        ''' Every field above starts as COMMON_OFF. That includes both length fields, so a new
        ''' instance holds "Off" in Sha2Key and AesGmacKey rather than one of the length constants
        ''' below.
        ''' </summary>
        Public Const COMMON_OFF = "Off"

        ' ダイジェスト長
        Public Const Sha2Key_256 = "256"
        ''' <summary>
        ''' Sha2Key is plain text that this class neither parses nor validates, so any of these
        ''' values, or other text, passes through Copy, Equals and XML unchanged.
        ''' </summary>
        Public Const Sha2Key_384 = "384"
        Public Const Sha2Key_512 = "512"
        Public Const Sha2Key_256_384 = "256_384"
        Public Const Sha2Key_384_512 = "384_512"
        Public Const Sha2Key_All = "All"

        ' 鍵長
        Public Const AesGmacKey_128 = "128"
        ''' <summary>
        ''' AesGmacKey likewise is only stored, copied and compared as text. No Is* property reads
        ''' it.
        ''' </summary>
        Public Const AesGmacKey_192 = "192"
        Public Const AesGmacKey_256 = "256"
        Public Const AesGmacKey_128_192 = "128_192"
        Public Const AesGmacKey_192_256 = "192_256"
        Public Const AesGmacKey_All = "All"

        Public Property Md5() As String
            Get
                Return (myMd5)
            End Get
            Set(Value As String)
                myMd5 = Value
            End Set
        End Property


        Public Property Sha1() As String
            Get
                Return (mySha1)
            End Get
            Set(Value As String)
                mySha1 = Value
            End Set
        End Property

        Public Property Sha2() As String
            Get
                Return (mySha2)
            End Get
            Set(Value As String)
                mySha2 = Value
            End Set
        End Property

        Public Property Sha2Key() As String
            Get
                Return (mySha2Key)
            End Get
            Set(Value As String)
                mySha2Key = Value
            End Set
        End Property

        Public Property AesXcbc() As String
            Get
                Return (myAesXcbc)
            End Get
            Set(Value As String)
                myAesXcbc = Value
            End Set
        End Property

        Public Property AesGmac() As String
            Get
                Return (myAesGmac)
            End Get
            Set(Value As String)
                myAesGmac = Value
            End Set
        End Property

        Public Property AesGmacKey() As String
            Get
                Return (myAesGmacKey)
            End Get
            Set(Value As String)
                myAesGmacKey = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Assigns each of the seven string properties to a fresh instance. Because strings are
        ''' immutable, the result shares no changeable state with this one.
        ''' </summary>
        Public Shadows Function Copy() As CAhAuthAlgorithmInfo
            Dim tempInfo As New CAhAuthAlgorithmInfo
            With tempInfo
                .Md5 = Me.Md5
                .Sha1 = Me.Sha1
                .Sha2 = Me.Sha2
                .Sha2Key = Me.Sha2Key
                .AesXcbc = Me.AesXcbc
                .AesGmac = Me.AesGmac
                .AesGmacKey = Me.AesGmacKey
            End With
            Return (tempInfo)
        End Function

        ''' <summary>
        ''' Shadows hides Object.Equals by name, so this typed version runs only when the receiver's
        ''' static type is CAhAuthAlgorithmInfo. Through an Object reference, the inherited
        ''' reference equality applies instead. Fields are compared ordinally in declaration order,
        ''' returning False at the first mismatch. objInfo and this instance's seven strings must
        ''' not be Nothing.
        ''' </summary>
        Public Shadows Function Equals(ByVal objInfo As CAhAuthAlgorithmInfo) As Boolean
            With objInfo
                If Not Me.Md5.Equals(.Md5) Then
                    Return (False)
                End If
                If Not Me.Sha1.Equals(.Sha1) Then
                    Return (False)
                End If
                If Not Me.Sha2.Equals(.Sha2) Then
                    Return (False)
                End If
                If Not Me.Sha2Key.Equals(.Sha2Key) Then
                    Return (False)
                End If
                If Not Me.AesXcbc.Equals(.AesXcbc) Then
                    Return (False)
                End If
                If Not Me.AesGmac.Equals(.AesGmac) Then
                    Return (False)
                End If
                If Not Me.AesGmacKey.Equals(.AesGmacKey) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>MD5有効(無効)フラグ</summary>
        <XmlIgnore()> _
        Public Property IsMd5() As Boolean
            Get
                ' Nothing or empty is stored back as "Off", so reading IsMd5 can change what Md5
                ' returns and what Equals compares afterwards.
                If (String.IsNullOrEmpty(myMd5)) Then
                    '空なら初期値を代入してあげる
                    myMd5 = COMMON_OFF
                End If

                ' Only a value equal to "On" is true; "Off" or any other text reads as false. This
                ' differs from CAddressLink, where anything but "Off" reads as true.
                If myMd5 = COMMON_ON Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(Value As Boolean)
                ' The setter writes only the two constants, so after any set the string property
                ' holds "On" or "Off".
                If Value = True Then
                    myMd5 = COMMON_ON
                Else
                    myMd5 = COMMON_OFF
                End If

            End Set
        End Property
        ''' <summary>Sha1有効(無効)フラグ</summary>
        <XmlIgnore()> _
        Public Property IsSha1() As Boolean
            Get
                ' Same empty-to-"Off" normalization and "On" test as IsMd5.
                If (String.IsNullOrEmpty(mySha1)) Then
                    '空なら初期値を代入してあげる
                    mySha1 = COMMON_OFF
                End If

                If mySha1 = COMMON_ON Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(Value As Boolean)
                If Value = True Then
                    mySha1 = COMMON_ON
                Else
                    mySha1 = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>Sha2有効(無効)フラグ</summary>
        <XmlIgnore()> _
        Public Property IsSha2() As Boolean
            Get
                ' Same normalization and test as IsMd5. Sha2Key is not consulted, so the flag and
                ' the length are independent values.
                If (String.IsNullOrEmpty(mySha2)) Then
                    '空なら初期値を代入してあげる
                    mySha2 = COMMON_OFF
                End If

                If mySha2 = COMMON_ON Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(Value As Boolean)
                If Value = True Then
                    mySha2 = COMMON_ON
                Else
                    mySha2 = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>AesXcbc有効(無効)フラグ</summary>
        <XmlIgnore()> _
        Public Property IsAesXcbc() As Boolean
            Get
                ' Same empty-to-"Off" normalization and "On" test as IsMd5.
                If (String.IsNullOrEmpty(myAesXcbc)) Then
                    '空なら初期値を代入してあげる
                    myAesXcbc = COMMON_OFF
                End If

                If myAesXcbc = COMMON_ON Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(Value As Boolean)
                If Value = True Then
                    myAesXcbc = COMMON_ON
                Else
                    myAesXcbc = COMMON_OFF
                End If

            End Set
        End Property
        ''' <summary>AesGmac有効(無効)フラグ</summary>
        <XmlIgnore()> _
        Public Property IsAesGmac() As Boolean
            Get
                ' Same rule as IsMd5. AesGmacKey is left untouched whether the flag reads true or
                ' false.
                If (String.IsNullOrEmpty(myAesGmac)) Then
                    '空なら初期値を代入してあげる
                    myAesGmac = COMMON_OFF
                End If

                If myAesGmac = COMMON_ON Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(Value As Boolean)
                If Value = True Then
                    myAesGmac = COMMON_ON
                Else
                    myAesGmac = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
