' Holds the ESP encryption algorithm and the AES key length for manual IPsec keying, as strings
' meant to come from the constants declared here. New sets "Null" and "Off". Copy builds a new
' instance carrying both strings, and Equals compares the algorithm first and then the key length.
' CIpsecManual creates one in its constructor and relies on this Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    Public Class CIpsecManualEncryptionAlgorithmInfo

#Region "メンバー定数"
        'EspEncryptionAlgorithm
        Public Const EspEncryptionAlgorithm_Null As String = "Null"
        ''' <summary>
        ''' The setters do not check values against these constants, so any string is stored as
        ''' given.
        ''' </summary>
        Public Const EspEncryptionAlgorithm_Des_Cbc As String = "Des_Cbc"
        Public Const EspEncryptionAlgorithm_3Des_Cbc As String = "3Des_Cbc"
        Public Const EspEncryptionAlgorithm_Aes_Cbc As String = "Aes_Cbc"

        'AesManualKey
        Public Const AesManualKey_OFF As String = "Off"
        ''' <summary>
        ''' "Off" is the default. The other entries are digit strings compared as text rather than
        ''' as numbers, so "128" and "0128" differ.
        ''' </summary>
        Public Const AesManualKey_128 As String = "128"
        Public Const AesManualKey_192 As String = "192"
        Public Const AesManualKey_256 As String = "256"

#End Region

#Region " メンバー変数 "

        Private myEspEncryptionAlgorithm As String
        Private myAesManualKey As String

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' EspEncryptionAlgorithm 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EspEncryptionAlgorithm() As String
            Get
                Return Me.myEspEncryptionAlgorithm
            End Get
            Set(ByVal Value As String)
                Me.myEspEncryptionAlgorithm = Value
            End Set
        End Property
        ''' <summary>
        ''' AesManual Key
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AesManualKey() As String
            Get
                Return Me.myAesManualKey
            End Get
            Set(ByVal Value As String)
                Me.myAesManualKey = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' コンストラクタ : インスタンスを初期化します。
        ''' </summary>
        ''' <remarks>初期値：プロパティ値を初期値に設定する</remarks>
        Public Sub New()
            ' A fresh instance starts at the "Null" algorithm with AES length "Off", so two fresh
            ' instances compare equal.
            Me.myEspEncryptionAlgorithm = EspEncryptionAlgorithm_Null
            Me.myAesManualKey = AesManualKey_OFF
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecManualEncryptionAlgorithmInfo
            ' The result is a separate object, so changing its fields does not touch this
            ' instance.
            Dim objValue As New CIpsecManualEncryptionAlgorithmInfo

            With objValue
                .EspEncryptionAlgorithm = Me.EspEncryptionAlgorithm
                .AesManualKey = Me.AesManualKey
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>true:同一／false:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpsecManualEncryptionAlgorithmInfo) As Boolean
            With objInfo
                ' objInfo must not be Nothing. Ordinal, case-sensitive comparison means "aes_cbc"
                ' does not equal EspEncryptionAlgorithm_Aes_Cbc.
                If Me.EspEncryptionAlgorithm.Equals(.EspEncryptionAlgorithm) = False Then
                    Return False
                End If
                ' The AES length is compared even when the algorithm is not "Aes_Cbc", so
                ' "3Des_Cbc" with "Off" differs from "3Des_Cbc" with "128".
                If Me.AesManualKey.Equals(.AesManualKey) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
