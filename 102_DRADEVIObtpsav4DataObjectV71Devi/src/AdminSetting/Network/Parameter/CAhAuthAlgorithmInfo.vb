' Holds a set of authentication algorithm switches: MD5, SHA-1, SHA-2, AES-XCBC and AES-GMAC flags
' stored as On/Off text, plus key-size text for SHA-2 and AES-GMAC. XmlSerializer writes only
' Sha1, Sha2, Sha2Key and AesXcbc. Md5, AesGmac and AesGmacKey carry XmlIgnore and exist only in
' memory. Copy and Equals still cover all seven fields, so two objects that serialize identically
' can compare unequal. The Is... handlers give Boolean views of the five flags.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="AhAuthAlgorithmInfo")> _
    Public Class CAhAuthAlgorithmInfo

#Region "FEild"
        Private myMd5 As String
        Private mySha1 As String
        Private mySha2 As String
        Private mySha2Key As String
        Private myAesXcbc As String
        Private myAesGmac As String
        Private myAesGmacKey As String
#End Region

#Region "Const"
        ''' <summary>
        ''' Flag text shared by all five algorithm switches; it is public so callers can compare
        ''' stored values with it.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Accepted Sha2Key values are single key sizes, two-size combinations or All. They are
        ''' plain text, and no member here checks them.
        ''' </summary>
        Public Const Sha2Key_256 As String = "256"
        Public Const Sha2Key_384 As String = "384"
        Public Const Sha2Key_512 As String = "512"
        Public Const Sha2Key_256_384 As String = "256_384"
        Public Const Sha2Key_384_512 As String = "384_512"
        Public Const Sha2Key_All As String = "All"

        ''' <summary>
        ''' Accepted AesGmacKey values follow the same single, pair and All pattern as the SHA-2 key
        ''' sizes.
        ''' </summary>
        Public Const AesGmacKey_128 As String = "128"
        Public Const AesGmacKey_192 As String = "192"
        Public Const AesGmacKey_256 As String = "256"
        Public Const AesGmacKey_128_192 As String = "128_192"
        Public Const AesGmacKey_192_256 As String = "192_256"
        Public Const AesGmacKey_All As String = "All"

#End Region

#Region "Property"
        ''' <summary>
        ''' XmlIgnore keeps this flag out of serialized output, and XML input cannot set it, so
        ''' after deserialization it keeps the constructor's "Off".
        ''' </summary>
        <XmlIgnore()>
        Public Property Md5() As String
            Get
                Return Me.myMd5
            End Get
            Set(ByVal Value As String)
                Me.myMd5 = Value
            End Set
        End Property

        Public Property Sha1() As String
            Get
                Return Me.mySha1
            End Get
            Set(ByVal Value As String)
                Me.mySha1 = Value
            End Set
        End Property

        Public Property Sha2() As String
            Get
                Return Me.mySha2
            End Get
            Set(ByVal Value As String)
                Me.mySha2 = Value
            End Set
        End Property

        Public Property Sha2Key() As String
            Get
                Return Me.mySha2Key
            End Get
            Set(ByVal Value As String)
                Me.mySha2Key = Value
            End Set
        End Property

        Public Property AesXcbc() As String
            Get
                Return Me.myAesXcbc
            End Get
            Set(ByVal Value As String)
                Me.myAesXcbc = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AesGmac() As String
            Get
                Return Me.myAesGmac
            End Get
            Set(ByVal Value As String)
                Me.myAesGmac = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AesGmacKey() As String
            Get
                Return Me.myAesGmacKey
            End Get
            Set(ByVal Value As String)
                Me.myAesGmacKey = Value
            End Set
        End Property

#End Region

#Region "Constructor"
        Public Sub New()
            Me.myMd5 = COMMON_OFF
            Me.mySha1 = COMMON_OFF
            Me.mySha2 = COMMON_OFF
            ' The key-size fields also start at "Off", which is not one of their key-size
            ' constants.
            Me.mySha2Key = COMMON_OFF
            Me.myAesXcbc = COMMON_OFF
            Me.myAesGmac = COMMON_OFF
            Me.myAesGmacKey = COMMON_OFF
        End Sub
#End Region

#Region "Public Method"
        ''' <summary>
        ''' Copies all seven fields, including the three that are not serialized. Strings are
        ''' immutable, so sharing them keeps the copy independent.
        ''' </summary>
        Public Function Copy() As CAhAuthAlgorithmInfo
            Dim ret As New CAhAuthAlgorithmInfo

            ret.Md5 = Me.Md5
            ret.Sha1 = Me.Sha1
            ret.Sha2 = Me.Sha2
            ret.Sha2Key = Me.Sha2Key
            ret.AesXcbc = Me.AesXcbc
            ret.AesGmac = Me.AesGmac
            ret.AesGmacKey = Me.AesGmacKey

            Return ret
        End Function

        ''' <summary>
        ''' Compares all seven fields with case-sensitive String.Equals and stops at the first
        ''' difference. objInfo and every field must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAhAuthAlgorithmInfo) As Boolean
            With objInfo
                If Me.Md5.Equals(.Md5) = False Then Return False
                If Me.Sha1.Equals(.Sha1) = False Then Return False
                If Me.Sha2.Equals(.Sha2) = False Then Return False
                If Me.Sha2Key.Equals(.Sha2Key) = False Then Return False
                If Me.AesXcbc.Equals(.AesXcbc) = False Then Return False
                If Me.AesGmac.Equals(.AesGmac) = False Then Return False
                If Me.AesGmacKey.Equals(.AesGmacKey) = False Then Return False
            End With

            Return True

        End Function
#End Region

#Region "Property Handler"

        <XmlIgnore()>
        Public Property IsMd5() As Boolean
            Get
                ' A Nothing or empty field is rewritten to "Off" on read, so the getter changes
                ' the stored state. After that, only text equal to "On" returns True; for example,
                ' "Yes" returns False.
                If String.IsNullOrEmpty(Me.myMd5) Then
                    Me.myMd5 = COMMON_OFF
                End If
                If Me.myMd5 = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Setting writes back one of the two constants, so a read after any assignment
                ' never meets empty text.
                If Value = True Then
                    Me.myMd5 = COMMON_ON
                Else
                    Me.myMd5 = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsSha1() As Boolean
            Get
                ' Applies the same normalize-then-test rule as IsMd5 to the SHA-1 flag.
                If String.IsNullOrEmpty(Me.mySha1) Then
                    Me.mySha1 = COMMON_OFF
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

        <XmlIgnore()>
        Public Property IsSha2() As Boolean
            Get
                ' Applies the same rule to SHA-2. The chosen key size in Sha2Key has no Boolean
                ' handler and is read as text.
                If String.IsNullOrEmpty(Me.mySha2) Then
                    Me.mySha2 = COMMON_OFF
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

        <XmlIgnore()>
        Public Property IsAesXcbc() As Boolean
            Get
                ' Applies the same rule to AES-XCBC.
                If String.IsNullOrEmpty(Me.myAesXcbc) Then
                    Me.myAesXcbc = COMMON_OFF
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

        <XmlIgnore()>
        Public Property IsAesGmac() As Boolean
            Get
                ' Applies the same rule to AES-GMAC. Because AesGmac is not serialized, IsAesGmac
                ' reads "Off" after a fresh deserialization.
                If String.IsNullOrEmpty(Me.myAesGmac) Then
                    Me.myAesGmac = COMMON_OFF
                End If
                If Me.myAesGmac = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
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
