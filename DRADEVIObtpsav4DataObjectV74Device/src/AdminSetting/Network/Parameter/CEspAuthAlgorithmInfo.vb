Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
''' <summary>
''' EspAuthAlgorithmInfoèÓïÒ
''' </summary>
    <XmlTypeAttribute(TypeName:="EspAuthAlgorithmInfo")> _
    Public Class CEspAuthAlgorithmInfo

        'ÉvÉçÉpÉeÉB
        Private myMd5 As String = COMMON_OFF           '(On/Off)HMAC_MD5Å|96
        ''' <summary>
        ''' Every On/Off field here, including myMd5 above, stores text. The Is* properties are
        ''' XmlIgnore views, so XML carries only the "On"/"Off" strings.
        ''' </summary>
        Private mySha1 As String = COMMON_OFF          '(On/Off)HMAC_SHA-1-96
        Private mySha2 As String = COMMON_OFF          '(On/Off)HMAC_SHA2-256-128/HMAC_SHA-384-192/HMAC_SHA-512-256
        ''' <summary>
        ''' Sha2Key defaults to COMMON_OFF rather than a Sha2Key_ value. It has no Boolean view and
        ''' is set and compared only as plain text.
        ''' </summary>
        Private mySha2Key As String = COMMON_OFF       'èIí[éûÇÃHMAC_SHA2-256-128/HMAC_SHA-384-192/HMAC_SHA-512-256ê›íËå†ó¨å`ëÓ(256/384/512/256_384/384_512/All)
        Private myAesXcbc As String = COMMON_OFF       '(On/Off)AES-Xcbc-Mac-96
        ''' <summary>
        ''' This flag is kept apart from AesXcbc. The two are copied and compared independently, and
        ''' nothing in this class links their values.
        ''' </summary>
        Private myEspAuthAlgorithmXcbc As String = COMMON_OFF   '(On/Off)AES-Xcbc-96òAìÆê›íËå†ó¨Ç÷ÇÃîΩâfèàóù(Warelessê›íËÇ©ÇÁÇÃÇ›égópâ¬î\ÅB)

        Public Const COMMON_ON As String = "On"        'ì¡ê´Ç™íuÇ©ÇÍÇƒÇ¢ÇÈèÛë‘
        Public Const COMMON_OFF As String = "Off"      'ì¡ê´Ç™íuÇ©ÇÍÇƒÇ¢Ç»Ç¢èÛë‘
        ''' <summary>
        ''' The setter does not check Sha2Key against these constants, so any text is stored and
        ''' serialized as given.
        ''' </summary>
        Public Const Sha2Key_256 As String = "256"          'èIí[éûÇÃHMAC_SHA2-256-128/HMAC_SHA-384-192/HMAC_SHA-512-256ê›íËå†ó¨å`ëÓÅF256(HMAC_SHA-256-128Ç¬ÇÆ)
        Public Const Sha2Key_384 As String = "384"          'èIí[éûÇÃHMAC_SHA2-256-128/HMAC_SHA-384-192/HMAC_SHA-512-256ê›íËå†ó¨å`ëÓÅF384(HMAC_SHA-384-192Ç¬ÇÆ)
        Public Const Sha2Key_512 As String = "512"          'èIí[éûÇÃHMAC_SHA2-256-128/HMAC_SHA-384-192/HMAC_SHA-512-256ê›íËå†ó¨å`ëÓÅF512(HMAC_SHA-512-256Ç¬ÇÆ)
        Public Const Sha2Key_256_384 As String = "256_384"  'ç≈ìKÇÃHMAC_SHA2-256-128/HMAC_SHA-384-192/HMAC_SHA-512-256ê›íËå†ó¨å`ëÓÅF256/384(HMAC_SHA-256-128/HMAC_SHA-384-192Ç¬ÇÆ)
        Public Const Sha2Key_384_512 As String = "384_512"  'ç≈ìKÇÃHMAC_SHA2-256-128/HMAC_SHA-384-192/HMAC_SHA-512-256ê›íËå†ó¨å`ëÓÅF384/512(HMAC_SHA-384-192/HMAC_SHA-512-256Ç¬ÇÆ)
        Public Const Sha2Key_All As String = "All"          'ç≈ìKÇÃHMAC_SHA2-256-128/HMAC_SHA-384-192/HMAC_SHA-512-256ê›íËå†ó¨å`ëÓÅF256/384/512(HMAC_SHA-256-128/HMAC_SHA-384-192/HMAC_SHA-512-256Ç¬ÇÆ)

        ''' <summary>HMAC_MD5Å|96</summary>
        Public Property Md5() As String
            Get
                Return myMd5
            End Get
            Set(ByVal Value As String)
                myMd5 = Value
            End Set
        End Property

        ''' <summary>HMAC_SHA-1-96</summary>
        Public Property Sha1() As String
            Get
                Return mySha1
            End Get
            Set(ByVal Value As String)
                mySha1 = Value
            End Set
        End Property

        ''' <summary>HMAC_SHA2-256-128/HMAC_SHA-384-192/HMAC_SHA-512-256</summary>
        Public Property Sha2() As String
            Get
                Return mySha2
            End Get
            Set(ByVal Value As String)
                mySha2 = Value
            End Set
        End Property

        ''' <summary>èIí[éûÇÃHMAC_SHA2-256-128/HMAC_SHA-384-192/HMAC_SHA-512-256ê›íËå†ó¨å`ëÓ</summary>
        Public Property Sha2Key() As String
            Get
                Return mySha2Key
            End Get
            Set(ByVal Value As String)
                mySha2Key = Value
            End Set
        End Property

        ''' <summary>AES-Xcbc-Mac-96</summary>
        Public Property AesXcbc() As String
            Get
                Return myAesXcbc
            End Get
            Set(ByVal Value As String)
                myAesXcbc = Value
            End Set
        End Property

        ''' <summary>AES-Xcbc-96òAìÆê›íËå†ó¨Ç÷ÇÃîΩâfèàóù</summary>
        Public Property EspAuthAlgorithmXcbc() As String
            Get
                Return myEspAuthAlgorithmXcbc
            End Get
            Set(ByVal Value As String)
                myEspAuthAlgorithmXcbc = Value
            End Set
        End Property

        ''' <summary>
        ''' ÉRÉìÉXÉgÉâÉNÉ^
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' ÉfÅ[É^ÉRÉsÅ[
        ''' </summary>
        ''' <returns>ÉRÉsÅ[Ç≥ÇÍÇΩÉIÉuÉWÉFÉNÉgÇï‘Ç∑</returns>
        Public Function Copy() As CEspAuthAlgorithmInfo
            Dim objInfo As New CEspAuthAlgorithmInfo

            ' All six string fields are copied here and compared in Equals. A field added to the
            ' class needs a line in both places, or copies will silently drop it.
            With objInfo
                .Md5 = Md5
                .Sha1 = Sha1
                .Sha2 = Sha2
                .Sha2Key = Sha2Key
                .AesXcbc = AesXcbc
                .EspAuthAlgorithmXcbc = EspAuthAlgorithmXcbc
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' ÉfÅ[É^ÇÃîÕàÕÇìØàÍÇ∆ÇÍÇÈÇ©
        ''' </summary>
        ''' <returns>ìØàÍÇ‚ÇÈÇ»ÇÁ True</returns>
        Public Function Equals(ByVal objInfo As CEspAuthAlgorithmInfo) As Boolean
            ' objInfo and all six fields on both sides must be non-Nothing. Fields are checked in
            ' order, and the first mismatch returns False, so later Nothing fields are then never
            ' touched.
            With objInfo
                If Md5.Equals(.Md5) = False Then Return False
                If Sha1.Equals(.Sha1) = False Then Return False
                If Sha2.Equals(.Sha2) = False Then Return False
                If Sha2Key.Equals(.Sha2Key) = False Then Return False
                If AesXcbc.Equals(.AesXcbc) = False Then Return False
                If EspAuthAlgorithmXcbc.Equals(.EspAuthAlgorithmXcbc) = False Then Return False
            End With

            Return True

        End Function

        ''' <summary>HMAC_MD5Å|96</summary>
        <XmlIgnore()> _
        Public Property IsMd5() As Boolean
            Get

                ' Reading writes COMMON_OFF back when myMd5 is Nothing or empty. This changes what
                ' Md5 returns and what Equals compares afterward.
                If String.IsNullOrEmpty(myMd5) Then
                    myMd5 = COMMON_OFF
                End If

                ' Only the exact, case-sensitive text "On" gives True. Other text reads as False
                ' and is left stored.
                If myMd5 = COMMON_ON Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)

                ' The Boolean setter only ever stores COMMON_ON or COMMON_OFF.
                If Value Then
                    myMd5 = COMMON_ON
                Else
                    myMd5 = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>HMAC_SHA-1-96</summary>
        <XmlIgnore()> _
        Public Property IsSha1() As Boolean
            Get

                ' Same Nothing or empty write-back as IsMd5, applied to mySha1.
                If String.IsNullOrEmpty(mySha1) Then
                    mySha1 = COMMON_OFF
                End If

                If mySha1 = COMMON_ON Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    mySha1 = COMMON_ON
                Else
                    mySha1 = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>HMAC_SHA2-256-128/HMAC_SHA-384-192/HMAC_SHA-512-256</summary>
        <XmlIgnore()> _
        Public Property IsSha2() As Boolean
            Get

                ' Same write-back, applied to mySha2. Sha2Key is not touched by this view.
                If String.IsNullOrEmpty(mySha2) Then
                    mySha2 = COMMON_OFF
                End If

                If mySha2 = COMMON_ON Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    mySha2 = COMMON_ON
                Else
                    mySha2 = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>AES-Xcbc-Mac-96</summary>
        <XmlIgnore()> _
        Public Property IsAesXcbc() As Boolean
            Get

                ' Same write-back, applied to myAesXcbc. It is independent of
                ' IsEspAuthAlgorithmXcbc.
                If String.IsNullOrEmpty(myAesXcbc) Then
                    myAesXcbc = COMMON_OFF
                End If

                If myAesXcbc = COMMON_ON Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    myAesXcbc = COMMON_ON
                Else
                    myAesXcbc = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>AES-Xcbc-96òAìÆê›íËå†ó¨Ç÷ÇÃîΩâfèàóù</summary>
        <XmlIgnore()> _
        Public Property IsEspAuthAlgorithmXcbc() As Boolean
            Get

                ' Same write-back, applied to myEspAuthAlgorithmXcbc.
                If String.IsNullOrEmpty(myEspAuthAlgorithmXcbc) Then
                    myEspAuthAlgorithmXcbc = COMMON_OFF
                End If

                If myEspAuthAlgorithmXcbc = COMMON_ON Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    myEspAuthAlgorithmXcbc = COMMON_ON
                Else
                    myEspAuthAlgorithmXcbc = COMMON_OFF
                End If

            End Set
        End Property

    End Class

End Namespace
