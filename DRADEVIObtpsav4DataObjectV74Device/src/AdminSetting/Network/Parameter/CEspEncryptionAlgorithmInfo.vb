Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
''' <summary>
''' EspEncryptionAlgorithmInfoèÓïÒ
''' </summary>

    <XmlTypeAttribute(TypeName:="EspEncryptionAlgorithmInfo")> _
    Public Class CEspEncryptionAlgorithmInfo

        'ÉvÉçÉpÉeÉB
        Private myDesCbc As String = COMMON_OFF          '(On/Off)DESà√çÜèàóù
        ''' <summary>
        ''' Every On/Off field here, including myDesCbc above, stores text. The Is* properties at
        ''' the end are XmlIgnore views, so XML carries only "On"/"Off".
        ''' </summary>
        Private myDes3Cbc As String = COMMON_OFF         '(On/Off)3DESà√çÜèàóù
        Private myAesCbc As String = COMMON_OFF          '(On/Off)AESà√çÜèàóù
        ''' <summary>
        ''' Each *Key field starts as COMMON_OFF rather than a COMMONKey_ value and has no Boolean
        ''' view. All their setters accept any text.
        ''' </summary>
        Private myAesCbcKey As String = COMMON_OFF       'AESà√çÜèàóù ímóLå¯åÆä˙î‘çÜ(128/192/256/128_192/192_256/All)
        Private myAesCtr As String = COMMON_OFF          '(On/Off)AES-CTRà√çÜèàóù
        Private myAesCtrKey As String = COMMON_OFF       'AES-CTRà√çÜèàóù ímóLå¯åÆä˙î‘çÜ(128/192/256/128_192/192_256/All)
        Private myAesGcm As String = COMMON_OFF          '(On/Off)AES-GCMà√çÜèàóù
        Private myAesGcmKey As String = COMMON_OFF       'AES-GCMà√çÜèàóù ímóLå¯åÆä˙î‘çÜ(128/192/256/128_192/192_256/All)
        Private myAesGcm64 As String = COMMON_OFF        '(On/Off)AES-GCM(64bit)à√çÜèàóù
        Private myAesGcm64Key As String = COMMON_OFF     'AES-GCM(64bit)à√çÜèàóù ímóLå¯åÆä˙î‘çÜ(128/192/256/128_192/192_256/All)
        Private myAesGmac As String = COMMON_OFF         '(On/Off)AES-GMACà√çÜèàóù
        Private myAesGmacKey As String = COMMON_OFF      'AES-GMACà√çÜèàóù ímóLå¯åÆä˙î‘çÜ(128/192/256/128_192/192_256/All)
        ''' <summary>
        ''' AesNull is a plain On/Off flag read through IsAesNull, like the cipher flags above.
        ''' </summary>
        Private myAesNull As String = COMMON_OFF         '(On/Off)Nullà√çÜìôè„èëÇ´

        Public Const COMMON_ON As String = "On"    'ì¡ê´Ç™íuÇ©ÇÍÇƒÇ¢ÇÈèÛë‘
        Public Const COMMON_OFF As String = "Off"  'ì¡ê´Ç™íuÇ©ÇÍÇƒÇ¢Ç»Ç¢èÛë‘

        ''' <summary>
        ''' The COMMONKey_ constants serve all five *Key fields. No setter checks its value against
        ''' them.
        ''' </summary>
        Public Const COMMONKey_128 As String = "128"          'AESà√çÜèàóù ímóLå¯åÆä˙î‘çÜÅ@AES-128
        Public Const COMMONKey_192 As String = "192"          'AESà√çÜèàóù ímóLå¨åÆä˙î‘çÜÅ@AES-192
        Public Const COMMONKey_256 As String = "256"          'AESà√çÜèàóù ímóLå¨åÆä˙î‘çÜÅ@AES-256
        Public Const COMMONKey_128_192 As String = "128_192"  'AESà√çÜèàóù ímóLå¨åÆä˙î‘çÜÅ@AES-128/192(AES-128,192Ç¬ÇÆ)
        Public Const COMMONKey_192_256 As String = "192_256"  'AESà√çÜèàóù ímóLå¨åÆä˙î‘çÜÅ@AES-192/256(AES-192,256Ç¬ÇÆ)
        Public Const COMMONKey_All As String = "All"          'AESà√çÜèàóù ímóLå¨åÆä˙î‘çÜÅ@AES-128/192/256(AES-128,192,256Ç¬ÇÆ)

        '=========================================================
        ' ÉvÉçÉpÉeÉB
        '=========================================================

        ''' <summary>DESà√çÜèàóù</summary>
        Public Property DesCbc() As String
            Get
                Return myDesCbc
            End Get
            Set(ByVal Value As String)
                myDesCbc = Value
            End Set
        End Property

        ''' <summary>3DESà√çÜèàóù</summary>
        Public Property Des3Cbc() As String
            Get
                Return myDes3Cbc
            End Get
            Set(ByVal Value As String)
                myDes3Cbc = Value
            End Set
        End Property

        ''' <summary>AESà√çÜèàóù</summary>
        Public Property AesCbc() As String
            Get
                Return myAesCbc
            End Get
            Set(ByVal Value As String)
                myAesCbc = Value
            End Set
        End Property

        ''' <summary>AESà√çÜèàóù ímóLå¯åÆä˙î‘çÜ</summary>
        Public Property AesCbcKey() As String
            Get
                Return myAesCbcKey
            End Get
            Set(ByVal Value As String)
                myAesCbcKey = Value
            End Set
        End Property

        ''' <summary>AES-CTRà√çÜèàóù</summary>
        Public Property AesCtr() As String
            Get
                Return myAesCtr
            End Get
            Set(ByVal Value As String)
                myAesCtr = Value
            End Set
        End Property

        ''' <summary>AES-CTRà√çÜèàóù ímóLå¯åÆä˙î‘çÜ</summary>
        Public Property AesCtrKey() As String
            Get
                Return myAesCtrKey
            End Get
            Set(ByVal Value As String)
                myAesCtrKey = Value
            End Set
        End Property

        ''' <summary>AES-GCMà√çÜèàóù</summary>
        Public Property AesGcm() As String
            Get
                Return myAesGcm
            End Get
            Set(ByVal Value As String)
                myAesGcm = Value
            End Set
        End Property

        ''' <summary>AES-GCMà√çÜèàóù ímóLå¯åÆä˙î‘çÜ</summary>
        Public Property AesGcmKey() As String
            Get
                Return myAesGcmKey
            End Get
            Set(ByVal Value As String)
                myAesGcmKey = Value
            End Set
        End Property

        ''' <summary>AES-GCM(64bit)à√çÜèàóù</summary>
        Public Property AesGcm64() As String
            Get
                Return myAesGcm64
            End Get
            Set(ByVal Value As String)
                myAesGcm64 = Value
            End Set
        End Property

        ''' <summary>AES-GCM(64bit)à√çÜèàóù ímóLå¯åÆä˙î‘çÜ</summary>
        Public Property AesGcm64Key() As String
            Get
                Return myAesGcm64Key
            End Get
            Set(ByVal Value As String)
                myAesGcm64Key = Value
            End Set
        End Property

        ''' <summary>AES-GMACà√çÜèàóù</summary>
        Public Property AesGmac() As String
            Get
                Return myAesGmac
            End Get
            Set(ByVal Value As String)
                myAesGmac = Value
            End Set
        End Property

        ''' <summary>AES-GMACà√çÜèàóù ímóLå¯åÆä˙î‘çÜ</summary>
        Public Property AesGmacKey() As String
            Get
                Return myAesGmacKey
            End Get
            Set(ByVal Value As String)
                myAesGmacKey = Value
            End Set
        End Property

        ''' <summary>Nullà√çÜìôè„èëÇ´</summary>
        Public Property AesNull() As String
            Get
                Return myAesNull
            End Get
            Set(ByVal Value As String)
                myAesNull = Value
            End Set
        End Property

        '=========================================================
        ' ÉRÉìÉXÉgÉâÉNÉ^
        '=========================================================

        ''' <summary>
        ''' ÉRÉìÉXÉgÉâÉNÉ^
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' ÉfÅ[É^ÉRÉsÅ[
        ''' </summary>
        ''' <returns>ÉRÉsÅ[Ç≥ÇÍÇΩÉIÉuÉWÉFÉNÉgÇï‘Ç∑</returns>
        Public Function Copy() As CEspEncryptionAlgorithmInfo
            Dim objInfo As New CEspEncryptionAlgorithmInfo

            ' All thirteen fields are copied as text. A field added to the class must be added
            ' here and in Equals, or copies and comparisons will ignore it.
            With objInfo
                .DesCbc = DesCbc
                .Des3Cbc = Des3Cbc
                .AesCbc = AesCbc
                .AesCbcKey = AesCbcKey
                .AesCtr = AesCtr
                .AesCtrKey = AesCtrKey
                .AesGcm = AesGcm
                .AesGcmKey = AesGcmKey
                .AesGcm64 = AesGcm64
                .AesGcm64Key = AesGcm64Key
                .AesGmac = AesGmac
                .AesGmacKey = AesGmacKey
                .AesNull = AesNull
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' ÉfÅ[É^ÇÃîÕàÕÇìØàÍÇ∆ÇÍÇÈÇ©
        ''' </summary>
        ''' <returns>ìØàÍÇ‚ÇÈÇ»ÇÁ True</returns>
        Public Function Equals(ByVal objInfo As CEspEncryptionAlgorithmInfo) As Boolean
            ' objInfo and every field on both sides must be non-Nothing. Checks run in declaration
            ' order and stop at the first mismatch. For example, if DesCbc differs, a Nothing
            ' AesNull is never reached and False is returned without an exception.
            With objInfo
                If DesCbc.Equals(.DesCbc) = False Then Return False
                If Des3Cbc.Equals(.Des3Cbc) = False Then Return False
                If AesCbc.Equals(.AesCbc) = False Then Return False
                If AesCbcKey.Equals(.AesCbcKey) = False Then Return False
                If AesCtr.Equals(.AesCtr) = False Then Return False
                If AesCtrKey.Equals(.AesCtrKey) = False Then Return False
                If AesGcm.Equals(.AesGcm) = False Then Return False
                If AesGcmKey.Equals(.AesGcmKey) = False Then Return False
                If AesGcm64.Equals(.AesGcm64) = False Then Return False
                If AesGcm64Key.Equals(.AesGcm64Key) = False Then Return False
                If AesGmac.Equals(.AesGmac) = False Then Return False
                If AesGmacKey.Equals(.AesGmacKey) = False Then Return False
                If AesNull.Equals(.AesNull) = False Then Return False
            End With

            Return True

        End Function

        ''' <summary>DESà√çÜèàóù</summary>
        <XmlIgnore()> _
        Public Property IsDesCbc() As Boolean
            Get

                ' Reading writes COMMON_OFF back when the field is Nothing or empty. A getter call
                ' can therefore change DesCbc and the outcome of a later Equals.
                If String.IsNullOrEmpty(myDesCbc) Then
                    myDesCbc = COMMON_OFF
                End If

                ' The match is exact and case-sensitive: "On" gives True, while "ON", "on" or
                ' "Off" give False and stay stored.
                If myDesCbc = COMMON_ON Then
                    Return True
                End If

                Return False

            End Get
            Set(ByVal Value As Boolean)

                ' The Boolean setter only ever stores COMMON_ON or COMMON_OFF.
                If Value Then
                    myDesCbc = COMMON_ON
                Else
                    myDesCbc = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>3DESà√çÜèàóù</summary>
        <XmlIgnore()> _
        Public Property IsDes3Cbc() As Boolean
            Get

                ' Same Nothing or empty write-back as IsDesCbc, applied to myDes3Cbc.
                If String.IsNullOrEmpty(myDes3Cbc) Then
                    myDes3Cbc = COMMON_OFF
                End If

                If myDes3Cbc = COMMON_ON Then
                    Return True
                End If

                Return False

            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    myDes3Cbc = COMMON_ON
                Else
                    myDes3Cbc = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>AESà√çÜèàóù</summary>
        <XmlIgnore()> _
        Public Property IsAesCbc() As Boolean
            Get

                ' Same write-back, applied to myAesCbc. AesCbcKey is left unchanged.
                If String.IsNullOrEmpty(myAesCbc) Then
                    myAesCbc = COMMON_OFF
                End If

                If myAesCbc = COMMON_ON Then
                    Return True
                End If

                Return False

            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    myAesCbc = COMMON_ON
                Else
                    myAesCbc = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>AES-CTRà√çÜèàóù</summary>
        <XmlIgnore()> _
        Public Property IsAesCtr() As Boolean
            Get

                ' Same write-back, applied to myAesCtr. AesCtrKey is left unchanged.
                If String.IsNullOrEmpty(myAesCtr) Then
                    myAesCtr = COMMON_OFF
                End If

                If myAesCtr = COMMON_ON Then
                    Return True
                End If

                Return False

            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    myAesCtr = COMMON_ON
                Else
                    myAesCtr = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>AES-GCMà√çÜèàóù</summary>
        <XmlIgnore()> _
        Public Property IsAesGcm() As Boolean
            Get

                ' Same write-back, applied to myAesGcm. AesGcmKey is left unchanged.
                If String.IsNullOrEmpty(myAesGcm) Then
                    myAesGcm = COMMON_OFF
                End If

                If myAesGcm = COMMON_ON Then
                    Return True
                End If

                Return False

            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    myAesGcm = COMMON_ON
                Else
                    myAesGcm = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>AES-GCM(64bit)à√çÜèàóù</summary>
        <XmlIgnore()> _
        Public Property IsAesGcm64() As Boolean
            Get

                ' Same write-back, applied to myAesGcm64. It is independent of the AesGcm flag.
                If String.IsNullOrEmpty(myAesGcm64) Then
                    myAesGcm64 = COMMON_OFF
                End If

                If myAesGcm64 = COMMON_ON Then
                    Return True
                End If

                Return False

            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    myAesGcm64 = COMMON_ON
                Else
                    myAesGcm64 = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>Nullà√çÜìôè„èëÇ´</summary>
        <XmlIgnore()> _
        Public Property IsAesNull() As Boolean
            Get

                ' Same write-back, applied to myAesNull.
                If String.IsNullOrEmpty(myAesNull) Then
                    myAesNull = COMMON_OFF
                End If

                If myAesNull = COMMON_ON Then
                    Return True
                End If

                Return False

            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    myAesNull = COMMON_ON
                Else
                    myAesNull = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>AES-GMACà√çÜèàóù</summary>
        <XmlIgnore()> _
        Public Property IsAesGmac() As Boolean
            Get
                ' Same write-back, applied to myAesGmac. No *Key field has a Boolean view.
                If String.IsNullOrEmpty(myAesGmac) Then
                    myAesGmac = COMMON_OFF
                End If

                If myAesGmac = COMMON_ON Then
                    Return True
                End If

                Return False

            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    myAesGmac = COMMON_ON
                Else
                    myAesGmac = COMMON_OFF
                End If

            End Set
        End Property

    End Class

End Namespace
