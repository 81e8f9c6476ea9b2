' Keeps on/off switches for a set of authentication algorithms as the strings "On" and "Off", plus
' two key-size selections, in a form XmlSerializer writes and reads under the type name
' AhAuthAlgorithmInfo. The string properties carry the serialized state, and the Is* Boolean
' properties are XmlIgnore views over the same private fields. The constructor sets every field to
' "Off", so values absent from deserialized XML keep that default. Copy and Equals work field by
' field, so a caller can keep a snapshot and later test whether anything changed.
Option Explicit On

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="AhAuthAlgorithmInfo")>
    Public Class CAhAuthAlgorithmInfo

        Private myMd5 As String
        Private mySha1 As String
        Private mySha2 As String
        Private mySha2Key As String
        Private myAesXcbc As String
        Private myAesGmac As String
        Private myAesGmacKey As String

        ''' <summary>
        ''' The Is* setters write only these two values, and the getters treat any text not equal to
        ''' "On" as off.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Values offered for Sha2Key. Nothing here checks that Sha2Key holds one of them.
        ''' </summary>
        Public Const Sha2Key_256 As String = "256"
        Public Const Sha2Key_384 As String = "384"
        Public Const Sha2Key_512 As String = "512"
        Public Const Sha2Key_256_384 As String = "256_384"
        Public Const Sha2Key_384_512 As String = "384_512"
        Public Const Sha2Key_All As String = "All"

        ''' <summary>
        ''' Values offered for AesGmacKey, which, like Sha2Key, is plain text with no check and no
        ''' Boolean view.
        ''' </summary>
        Public Const AesGmacKey_128 As String = "128"
        Public Const AesGmacKey_192 As String = "192"
        Public Const AesGmacKey_256 As String = "256"
        Public Const AesGmacKey_128_192 As String = "128_192"
        Public Const AesGmacKey_192_256 As String = "192_256"
        Public Const AesGmacKey_All As String = "All"

        Public Property Md5 As String
            Get
                Return Me.myMd5
            End Get
            Set(ByVal value As String)
                Me.myMd5 = value
            End Set
        End Property

        Public Property Sha1 As String
            Get
                Return Me.mySha1
            End Get
            Set(ByVal value As String)
                Me.mySha1 = value
            End Set
        End Property

        Public Property Sha2 As String
            Get
                Return Me.mySha2
            End Get
            Set(ByVal value As String)
                Me.mySha2 = value
            End Set
        End Property

        Public Property Sha2Key As String
            Get
                Return Me.mySha2Key
            End Get
            Set(ByVal value As String)
                Me.mySha2Key = value
            End Set
        End Property

        Public Property AesXcbc As String
            Get
                Return Me.myAesXcbc
            End Get
            Set(ByVal value As String)
                Me.myAesXcbc = value
            End Set
        End Property

        Public Property AesGmac As String
            Get
                Return Me.myAesGmac
            End Get
            Set(ByVal value As String)
                Me.myAesGmac = value
            End Set
        End Property

        Public Property AesGmacKey As String
            Get
                Return Me.myAesGmacKey
            End Get
            Set(ByVal value As String)
                Me.myAesGmacKey = value
            End Set
        End Property

        ''' <summary>
        ''' Uses the public setters to put "Off" in every field. XmlSerializer runs this before
        ''' applying XML values, so a missing element stays "Off".
        ''' </summary>
        Public Sub New()
            Me.Md5 = COMMON_OFF
            Me.Sha1 = COMMON_OFF
            Me.Sha2 = COMMON_OFF
            ' The key selections also start as "Off" rather than a key-size constant, so code
            ' reading Sha2Key or AesGmacKey must allow for that value.
            Me.Sha2Key = COMMON_OFF
            Me.AesXcbc = COMMON_OFF
            Me.AesGmac = COMMON_OFF
            Me.AesGmacKey = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Assigns every string property to a new instance. Strings are immutable, so later edits
        ''' to either object never reach the other.
        ''' </summary>
        Public Function Copy() As CAhAuthAlgorithmInfo
            Dim ItemCopy As New CAhAuthAlgorithmInfo
            With ItemCopy
                .Md5 = Me.Md5
                .Sha1 = Me.Sha1
                .Sha2 = Me.Sha2
                .Sha2Key = Me.Sha2Key
                .AesXcbc = Me.AesXcbc
                .AesGmac = Me.AesGmac
                .AesGmacKey = Me.AesGmacKey
            End With
            Return ItemCopy
        End Function

        ''' <summary>
        ''' Compares each field with String.Equals, which is ordinal and case-sensitive, and returns
        ''' False at the first difference. A Nothing argument, or a Nothing field on this instance,
        ''' raises NullReferenceException instead of returning False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAhAuthAlgorithmInfo) As Boolean
            With objInfo
                If Not Me.Md5.Equals(.Md5) Then Return False
                If Not Me.Sha1.Equals(.Sha1) Then Return False
                If Not Me.Sha2.Equals(.Sha2) Then Return False
                If Not Me.Sha2Key.Equals(.Sha2Key) Then Return False
                If Not Me.AesXcbc.Equals(.AesXcbc) Then Return False
                If Not Me.AesGmac.Equals(.AesGmac) Then Return False
                If Not Me.AesGmacKey.Equals(.AesGmacKey) Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMd5 As Boolean
            Get
                ' A Nothing or empty field is rewritten to "Off" on read, so merely reading IsMd5
                ' changes what Md5 returns and what Equals sees.
                If String.IsNullOrEmpty(Me.myMd5) Then Me.myMd5 = COMMON_OFF
                ' Compared with VB's =, so text such as "True" or "Enabled" reads as False.
                If Me.myMd5 = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Writes only the two constants, never Boolean text such as "True".
                If value Then
                    Me.myMd5 = COMMON_ON
                Else
                    Me.myMd5 = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSha1 As Boolean
            Get
                ' Same read-time rewrite to "Off" as IsMd5, here for the Sha1 field.
                If String.IsNullOrEmpty(Me.mySha1) Then Me.mySha1 = COMMON_OFF
                If Me.mySha1 = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.mySha1 = COMMON_ON
                Else
                    Me.mySha1 = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSha2 As Boolean
            Get
                ' Same for Sha2. Sha2Key is left alone, so turning Sha2 on does not pick a key
                ' size.
                If String.IsNullOrEmpty(Me.mySha2) Then Me.mySha2 = COMMON_OFF
                If Me.mySha2 = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.mySha2 = COMMON_ON
                Else
                    Me.mySha2 = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAesXcbc As Boolean
            Get
                ' Same for the AesXcbc field.
                If String.IsNullOrEmpty(Me.myAesXcbc) Then Me.myAesXcbc = COMMON_OFF
                If Me.myAesXcbc = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myAesXcbc = COMMON_ON
                Else
                    Me.myAesXcbc = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAesGmac As Boolean
            Get
                ' Same for AesGmac. AesGmacKey keeps whatever text it holds.
                If String.IsNullOrEmpty(Me.myAesGmac) Then Me.myAesGmac = COMMON_OFF
                If Me.myAesGmac = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myAesGmac = COMMON_ON
                Else
                    Me.myAesGmac = COMMON_OFF
                End If
            End Set
        End Property

    End Class


End Namespace
