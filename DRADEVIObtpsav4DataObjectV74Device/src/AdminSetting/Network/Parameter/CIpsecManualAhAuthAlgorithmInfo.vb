Option Strict On
Option Explicit On

Namespace AdminSetting.Network.Parameter

''' <summary>
''' Manual-key AH authentication choice, held as the string constants below. Sha2ManualKey is stored
''' independently of AhAuthAlgorithm, and nothing here ties the two together.
''' </summary>
Public Class CIpsecManualAhAuthAlgorithmInfo

    Public Const AhAuthAlgorithm_None As String = "None"
    Public Const AhAuthAlgorithm_Md5 As String = "Md5"
    Public Const AhAuthAlgorithm_Sha1 As String = "Sha1"
    Public Const AhAuthAlgorithm_Sha2 As String = "Sha2"
    Public Const AhAuthAlgorithm_AesXcbc As String = "AesXcbc"

    Public Const Sha2ManualKey_OFF As String = "Off"
    Public Const Sha2ManualKey_256 As String = "256"
    Public Const Sha2ManualKey_384 As String = "384"
    Public Const Sha2ManualKey_512 As String = "512"

    Private myAhAuthAlgorithm As String
    Private mySha2ManualKey As String

    Public Property AhAuthAlgorithm() As String
        Get
            Return Me.myAhAuthAlgorithm
        End Get
        Set(ByVal Value As String)
            Me.myAhAuthAlgorithm = Value
        End Set
    End Property


    Public Property Sha2ManualKey() As String
        Get
            Return Me.mySha2ManualKey
        End Get
        Set(ByVal Value As String)
            Me.mySha2ManualKey = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults are None and Off. Neither field is left as Nothing, so Equals can call methods on
    ''' both.
    ''' </summary>
    Public Sub New()
        Me.myAhAuthAlgorithm = AhAuthAlgorithm_None
        Me.mySha2ManualKey = Sha2ManualKey_OFF
    End Sub

    ''' <summary>
    ''' Strings are immutable, so copying the references gives an independent object.
    ''' </summary>
    Public Function Copy() As CIpsecManualAhAuthAlgorithmInfo
        Dim destination As New CIpsecManualAhAuthAlgorithmInfo()
        With destination
            .AhAuthAlgorithm = Me.AhAuthAlgorithm
            .Sha2ManualKey = Me.Sha2ManualKey
        End With
        Return destination
    End Function

    ''' <summary>
    ''' Ordinal, case-sensitive comparison of both fields. Throws if objInfo or either field is
    ''' Nothing. Calls typed as Object still use reference equality.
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
