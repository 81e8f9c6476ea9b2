Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' EncryptionAlgorithmInfoèÓïÒ
    ''' </summary>
    <XmlTypeAttribute(TypeName:="EncryptionAlgorithmInfo")> _
    Public Class CEncryptionAlgorithmInfo

        ''' <summary>
        ''' Each flag holds the text "On" or "Off". The Is* properties below are XmlIgnore Boolean
        ''' views of the same fields, so only these strings are serialized.
        ''' </summary>
        Private myDesCbc As String = COMMON_OFF                '(On/Off)DESà√çÜèàóù
        Private myDes3Cbc As String = COMMON_OFF               '(On/Off)3DESà√çÜèàóù
        Private myAesCbc As String = COMMON_OFF                '(On/Off)AESà√çÜèàóù
        ''' <summary>
        ''' AesCbcKey starts as COMMON_OFF rather than an AesCbcKey_ value until one is assigned. It
        ''' has no Boolean view, and its setter accepts any text.
        ''' </summary>
        Private myAesCbcKey As String = COMMON_OFF             'AESà√çÜèàóù ímóLå¯åÆä˙î‘çÜ(128/192/256/128_192/192_256/All)

        Public Const COMMON_ON As String = "On"     'ì¡ê´Ç™íuÇ©ÇÍÇƒÇ¢ÇÈèÛë‘
        Public Const COMMON_OFF As String = "Off"   'ì¡ê´Ç™íuÇ©ÇÍÇƒÇ¢Ç»Ç¢èÛë‘

        Public Const AesCbcKey_128 As String = "128"          'AESà√çÜèàóù ímóLå¯åÆä˙î‘çÜÅFAES-128
        Public Const AesCbcKey_192 As String = "192"          'AESà√çÜèàóù ímóLå¨åÆä˙î‘çÜÅFAES-192
        Public Const AesCbcKey_256 As String = "256"          'AESà√çÜèàóù ímóLå¨åÆä˙î‘çÜÅFAES-256
        Public Const AesCbcKey_128_192 As String = "128_192"  'AESà√çÜèàóù ímóLå¨åÆä˙î‘çÜÅFAES-128/192(AES-128,192Ç¬ÇÆ)
        Public Const AesCbcKey_192_256 As String = "192_256"  'AESà√çÜèàóù ímóLå¨åÆä˙î‘çÜÅFAES-192/256(AES-192,256Ç¬ÇÆ)
        Public Const AesCbcKey_All As String = "All"          'AESà√çÜèàóù ímóLå¨åÆä˙î‘çÜÅFAES-128/192/256(AES-128,192,256Ç¬ÇÆ)

        '=========================================================
        ' êßå‰ä÷êîåQ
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
        Public Function Copy() As CEncryptionAlgorithmInfo
            Dim objInfo As New CEncryptionAlgorithmInfo

            ' Copying goes through the String properties, so text other than "On"/"Off" is carried
            ' over unchanged.
            With objInfo
                .DesCbc = DesCbc
                .Des3Cbc = Des3Cbc
                .AesCbc = AesCbc
                .AesCbcKey = AesCbcKey
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' ÉfÅ[É^ÇÃîÕàÕÇìØàÍÇ∆ÇÍÇÈÇ©
        ''' </summary>
        ''' <returns>ìØàÍÇ‚ÇÈÇ»ÇÁ True</returns>
        Public Function Equals(ByVal objInfo As CEncryptionAlgorithmInfo) As Boolean
            ' objInfo and every field on both sides must be non-Nothing. Comparison is ordinal:
            ' "on" differs from "On", and a Nothing field throws instead of matching "Off".
            With objInfo
                If DesCbc.Equals(.DesCbc) = False Then Return False
                If Des3Cbc.Equals(.Des3Cbc) = False Then Return False
                If AesCbc.Equals(.AesCbc) = False Then Return False
                If AesCbcKey.Equals(.AesCbcKey) = False Then Return False
            End With

            Return True

        End Function

        ''' <summary>DESà√çÜèàóù</summary>
        <XmlIgnore()> _
        Public Property IsDesCbc() As Boolean
            Get

                ' Reading writes COMMON_OFF back when the field is Nothing or empty. After that,
                ' DesCbc returns "Off", and Equals sees "Off" instead of the earlier value.
                If String.IsNullOrEmpty(myDesCbc) Then
                    myDesCbc = COMMON_OFF
                End If

                ' Only the exact text "On" gives True. "ON" or any other text reads as False and
                ' stays stored unchanged.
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

                ' Same Nothing or empty write-back as IsDesCbc, applied to myAesCbc. AesCbcKey has
                ' no such view.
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

    End Class

End Namespace
