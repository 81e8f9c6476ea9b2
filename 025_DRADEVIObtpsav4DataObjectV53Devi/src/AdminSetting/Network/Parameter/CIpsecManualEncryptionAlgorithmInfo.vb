' Holds the ESP encryption algorithm choice and the AES key-size option as text, defaulting to
' "Null" and "Off". The public constants give the accepted spellings, including names that begin
' with a digit such as "3Des_Cbc", and neither property checks its value. Copy clones both
' strings, and Equals compares them by exact ordinal match.
Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Without an XmlType attribute, the serializer names this type after the class itself. The
    ''' element name comes from CIpsecManual.
    ''' </summary>
    Public Class CIpsecManualEncryptionAlgorithmInfo

        Private myEspEncryptionAlgorithm As String
        Private myAesManualKey As String

        Public Const EspEncryptionAlgorithm_Null = "Null"
        Public Const EspEncryptionAlgorithm_Des_Cbc = "Des_Cbc"
        Public Const EspEncryptionAlgorithm_3Des_Cbc = "3Des_Cbc"
        Public Const EspEncryptionAlgorithm_Aes_Cbc = "Aes_Cbc"
        Public Const AesManualKey_OFF = "Off"
        Public Const AesManualKey_128 = "128"
        Public Const AesManualKey_192 = "192"
        Public Const AesManualKey_256 = "256"

        Public Property EspEncryptionAlgorithm() As String
            Get
                Return myEspEncryptionAlgorithm
            End Get
            Set(ByVal Value As String)
                myEspEncryptionAlgorithm = Value
            End Set
        End Property

        Public Property AesManualKey() As String
            Get
                Return myAesManualKey
            End Get
            Set(ByVal Value As String)
                myAesManualKey = Value
            End Set
        End Property

        Public Sub New()
            myEspEncryptionAlgorithm = EspEncryptionAlgorithm_Null
            myAesManualKey = AesManualKey_OFF
        End Sub

        Public Function Copy() As CIpsecManualEncryptionAlgorithmInfo
            Dim objResult As CIpsecManualEncryptionAlgorithmInfo
            objResult = New CIpsecManualEncryptionAlgorithmInfo()
            With objResult
                .EspEncryptionAlgorithm = Me.EspEncryptionAlgorithm
                .AesManualKey = Me.AesManualKey
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The check ends with False at the first field that differs,
        ''' so matching algorithms with different key-size texts still count as unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIpsecManualEncryptionAlgorithmInfo) As Boolean
            With objInfo
                If Me.EspEncryptionAlgorithm.Equals(.EspEncryptionAlgorithm) = False Then Return False
                If Me.AesManualKey.Equals(.AesManualKey) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
