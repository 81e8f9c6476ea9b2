' Holds the AH authentication algorithm and the SHA-2 MAC length for manual IPsec keying, each
' meant to be one of the string constants declared here. New sets "None" and "Off". Copy returns a
' new instance with both strings, and Equals compares both strings in order. CIpsecManual owns one
' instance and calls this Copy and Equals from its own.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    '--------------------------------------------------------------------------------------------------------------------'
    ' 名前     : CIpsecManualAhAuthAlgorithmInfo
    ' 機能     : IpsecパラメータAhAuthAlgorithmを定義します。
    '--------------------------------------------------------------------------------------------------------------------'
    Public Class CIpsecManualAhAuthAlgorithmInfo

#Region "メンバー定数"
        'AhAuthAlgorithm
        Public Const AhAuthAlgorithm_None = "None"
        ''' <summary>
        ''' The setters do not check against these constants, so a value outside this set can be
        ''' stored and passes through Copy and Equals unchanged.
        ''' </summary>
        Public Const AhAuthAlgorithm_Md5 = "Md5"
        Public Const AhAuthAlgorithm_Sha1 = "Sha1"
        Public Const AhAuthAlgorithm_Sha2 = "Sha2"
        Public Const AhAuthAlgorithm_AesXcbc = "AesXcbc"

        'Sha2ManualKey
        Public Const Sha2ManualKey_OFF = "Off"
        ''' <summary>
        ''' "Off" is the default. The other three are digit strings, compared as text, so a caller
        ''' that needs them as numbers must parse them first.
        ''' </summary>
        Public Const Sha2ManualKey_256 = "256"
        Public Const Sha2ManualKey_384 = "384"
        Public Const Sha2ManualKey_512 = "512"

#End Region

#Region " メンバー変数 "

        Private myAhAuthAlgorithm As String
        Private mySha2ManualKey As String

#End Region

#Region " プロパティ "
        ''' <summary>
        ''' 暗号アルゴリズム - 認証アルゴリズム
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AhAuthAlgorithm() As String
            Get
                Return Me.myAhAuthAlgorithm
            End Get
            Set(ByVal Value As String)
                Me.myAhAuthAlgorithm = Value
            End Set
        End Property
        ''' <summary>
        ''' 認証アルゴリズム - MAC長(Sha2Manual)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Sha2ManualKey() As String
            Get
                Return Me.mySha2ManualKey
            End Get
            Set(ByVal Value As String)
                Me.mySha2ManualKey = Value
            End Set
        End Property

#End Region
        ''' <summary>
        ''' コンストラクタ : インスタンスを初期化します。
        ''' </summary>
        ''' <remarks>初期値：プロパティ値を初期値に設定する</remarks>
        Public Sub New()
            ' A fresh instance has no algorithm and no SHA-2 length, so any two fresh instances
            ' compare equal.
            Me.myAhAuthAlgorithm = AhAuthAlgorithm_None
            Me.mySha2ManualKey = Sha2ManualKey_OFF
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecManualAhAuthAlgorithmInfo
            Dim objValue As New CIpsecManualAhAuthAlgorithmInfo

            With objValue
                .AhAuthAlgorithm = Me.AhAuthAlgorithm
                .Sha2ManualKey = Me.Sha2ManualKey
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>true:同一／false:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpsecManualAhAuthAlgorithmInfo) As Boolean
            With objInfo
                ' objInfo must not be Nothing. Matching is ordinal and case-sensitive, so "sha1"
                ' does not equal AhAuthAlgorithm_Sha1.
                If Me.AhAuthAlgorithm.Equals(.AhAuthAlgorithm) = False Then
                    Return False
                End If
                ' Both fields are compared even when AhAuthAlgorithm is not "Sha2", so two "Md5"
                ' settings with different Sha2ManualKey values are unequal.
                If Me.Sha2ManualKey.Equals(.Sha2ManualKey) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

End Namespace
