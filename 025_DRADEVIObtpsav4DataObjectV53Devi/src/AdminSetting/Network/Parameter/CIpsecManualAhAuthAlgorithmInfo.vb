' Holds the AH authentication algorithm choice and its SHA-2 key-size option as text, defaulting
' to "None" and "Off". The public constants list the texts the two properties are given; nothing
' here validates those texts or links one property to the other. Copy clones both strings, and
' Equals compares them by exact ordinal match.
Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' There is no XmlType attribute, so XmlSerializer uses the class name as this type's name. The
    ''' element that holds it is named by CIpsecManual's XmlElement attribute.
    ''' </summary>
    Public Class CIpsecManualAhAuthAlgorithmInfo

        Private myAhAuthAlgorithm As String
        Private mySha2ManualKey As String

        Public Const AhAuthAlgorithm_None = "None"
        Public Const AhAuthAlgorithm_Md5 = "Md5"
        Public Const AhAuthAlgorithm_Sha1 = "Sha1"
        Public Const AhAuthAlgorithm_Sha2 = "Sha2"
        Public Const AhAuthAlgorithm_AesXcbc = "AesXcbc"
        Public Const Sha2ManualKey_OFF = "Off"
        Public Const Sha2ManualKey_256 = "256"
        Public Const Sha2ManualKey_384 = "384"
        Public Const Sha2ManualKey_512 = "512"

        Public Property AhAuthAlgorithm() As String
            Get
                Return myAhAuthAlgorithm
            End Get
            Set(ByVal Value As String)
                myAhAuthAlgorithm = Value
            End Set
        End Property

        Public Property Sha2ManualKey() As String
            Get
                Return mySha2ManualKey
            End Get
            Set(ByVal Value As String)
                mySha2ManualKey = Value
            End Set
        End Property

        Public Sub New()
            myAhAuthAlgorithm = AhAuthAlgorithm_None
            mySha2ManualKey = Sha2ManualKey_OFF
        End Sub

        Public Function Copy() As CIpsecManualAhAuthAlgorithmInfo

            Dim objResult As CIpsecManualAhAuthAlgorithmInfo
            objResult = New CIpsecManualAhAuthAlgorithmInfo()
            With objResult
                .AhAuthAlgorithm = Me.AhAuthAlgorithm
                .Sha2ManualKey = Me.Sha2ManualKey
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The comparison is case-sensitive, so "Sha1" and "SHA1"
        ''' count as different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIpsecManualAhAuthAlgorithmInfo) As Boolean
            With objInfo
                If Me.AhAuthAlgorithm.Equals(.AhAuthAlgorithm) = False Then Return False
                If Me.Sha2ManualKey.Equals(.Sha2ManualKey) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
