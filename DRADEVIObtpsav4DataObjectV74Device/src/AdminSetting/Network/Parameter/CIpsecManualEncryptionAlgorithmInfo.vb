Option Strict On
Option Explicit On

Namespace AdminSetting.Network.Parameter

''' <summary>
''' Manual-key ESP encryption choice. Both fields hold the string constants below exactly as
''' written, and Equals compares them case-sensitively.
''' </summary>
Public Class CIpsecManualEncryptionAlgorithmInfo

    Public Const EspEncryptionAlgorithm_Null As String = "Null"
    Public Const EspEncryptionAlgorithm_Des_Cbc As String = "Des_Cbc"
    Public Const EspEncryptionAlgorithm_3Des_Cbc As String = "3Des_Cbc"
    Public Const EspEncryptionAlgorithm_Aes_Cbc As String = "Aes_Cbc"

    Public Const AesManualKey_OFF As String = "Off"
    Public Const AesManualKey_128 As String = "128"
    Public Const AesManualKey_192 As String = "192"
    Public Const AesManualKey_256 As String = "256"

    Private myEspEncryptionAlgorithm As String
    Private myAesManualKey As String

    Public Property EspEncryptionAlgorithm() As String
        Get
            Return Me.myEspEncryptionAlgorithm
        End Get
        Set(ByVal Value As String)
            Me.myEspEncryptionAlgorithm = Value
        End Set
    End Property

    Public Property AesManualKey() As String
        Get
            Return Me.myAesManualKey
        End Get
        Set(ByVal Value As String)
            Me.myAesManualKey = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults are Null and Off. Both fields start non-Nothing because Equals calls methods on
    ''' them without checking.
    ''' </summary>
    Public Sub New()
        Me.myEspEncryptionAlgorithm = EspEncryptionAlgorithm_Null
        Me.myAesManualKey = AesManualKey_OFF
    End Sub

    Public Function Copy() As CIpsecManualEncryptionAlgorithmInfo
        Dim destination As New CIpsecManualEncryptionAlgorithmInfo()
        With destination
            .EspEncryptionAlgorithm = Me.EspEncryptionAlgorithm
            .AesManualKey = Me.AesManualKey
        End With
        Return destination
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing, and neither field may have been set to Nothing, or the With
    ''' block throws NullReferenceException. This is an overload, so calls typed as Object, and list
    ''' searches, still compare by reference.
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
