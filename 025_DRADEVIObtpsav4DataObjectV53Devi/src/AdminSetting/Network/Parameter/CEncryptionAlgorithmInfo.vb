' Holds on/off switches for DES, 3DES and AES in CBC mode plus an AES key-size choice, all as text
' for XML serialization, with a Copy and a field-by-field Equals. Three XML-ignored Boolean views
' translate the On/Off switches. The key-size field has no Boolean view and takes one of the
' AesCbcKey_ constants, which name single sizes or combinations such as 128_192.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' 「暗号化アルゴリズム設定」クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="EncryptionAlgorithmInfo")> _
    Public Class CEncryptionAlgorithmInfo

#Region "定数"
        ''' <summary>
        ''' 共通No/Off設定（ON）
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' 共通On/Off設定（OFF）
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' AESCBC鍵128bit設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AesCbcKey_128 As String = "128"
        ''' <summary>
        ''' AESCBC鍵192bit設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AesCbcKey_192 As String = "192"
        ''' <summary>
        ''' AESCBC鍵256bit設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AesCbcKey_256 As String = "256"
        ''' <summary>
        ''' AESCBC鍵128bit，192bit設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AesCbcKey_128_192 As String = "128_192"
        ''' <summary>
        ''' AESCBC鍵192bit，256bit設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AesCbcKey_192_256 As String = "192_256"
        ''' <summary>
        ''' AESCBC鍵128bit，192bit，256bit設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AesCbcKey_All As String = "All"
#End Region
#Region "プロパティ"
        ''' <summary>
        ''' DES
        ''' </summary>
        ''' <remarks></remarks>
        Private myDesCbc As String = COMMON_OFF
        ''' <summary>
        ''' DESのプロパティ
        ''' </summary>
        ''' <value>COMMON_ONかCOMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DesCbc() As String
            Get
                Return myDesCbc
            End Get
            Set(ByVal Value As String)
                ' Any text is accepted; IsDesCbc treats everything except exactly "On" as off.
                myDesCbc = Value
            End Set
        End Property
        ''' <summary>
        ''' 3DES
        ''' </summary>
        ''' <remarks></remarks>
        Private myDes3Cbc As String = COMMON_OFF
        ''' <summary>
        ''' 3DES プロパティ
        ''' </summary>
        ''' <value>COMMON_ONかCOMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Des3Cbc() As String
            Get
                Return myDes3Cbc
            End Get
            Set(ByVal Value As String)
                myDes3Cbc = Value
            End Set
        End Property
        ''' <summary>
        ''' AES
        ''' </summary>
        ''' <remarks></remarks>
        Private myAesCbc As String = COMMON_OFF
        ''' <summary>
        ''' AES プロパティ
        ''' </summary>
        ''' <value>COMMON_ONかCOMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AesCbc() As String
            Get
                Return myAesCbc
            End Get
            Set(ByVal Value As String)
                myAesCbc = Value
            End Set
        End Property
        ''' <summary>
        ''' AES 鍵のビット数
        ''' </summary>
        ''' <remarks></remarks>
        Private myAesCbcKey As String = COMMON_OFF
        ''' <summary>
        ''' AES 鍵のビット数 プロパティ
        ''' </summary>
        ''' <value>AesCbcKey_128：128bit設定
        ''' AesCbcKey_192：192bit設定
        ''' AesCbcKey_256：256bit設定
        ''' AesCbcKey_128_192：128bit，192bit設定
        ''' AesCbcKey_192_256：192bit，256bit設定
        ''' AesCbcKey_All：128bit，192bit，256bit設定
        ''' </value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AesCbcKey() As String
            Get
                ' Starts as "Off", which is not one of the AesCbcKey_ constants. No code here
                ' checks which text is stored or ties it to AesCbc.
                Return myAesCbcKey
            End Get
            Set(ByVal Value As String)
                myAesCbcKey = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' 初期化（コンストラクタ）
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インスタンスをコピーする関数（デープコピー）
        ''' </summary>
        ''' <returns>コピー後のインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEncryptionAlgorithmInfo
            ' All four values are strings, so plain assignment gives an independent copy.
            Dim objCopyInstance As CEncryptionAlgorithmInfo = New CEncryptionAlgorithmInfo()
            With objCopyInstance
                .DesCbc = Me.DesCbc
                .Des3Cbc = Me.Des3Cbc
                .AesCbc = Me.AesCbc
                .AesCbcKey = Me.AesCbcKey
            End With
            Return objCopyInstance
        End Function

        ''' <summary>
        ''' インスタンスを比較する関数 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CEncryptionAlgorithmInfo) As Boolean
            ' Compares the four stored strings in order with ordinal, case-sensitive String.Equals
            ' and stops at the first difference; "On" against "on" gives False. objInfo must not
            ' be Nothing. A Nothing string on this instance raises NullReferenceException, while
            ' one on objInfo's side only compares unequal.
            With objInfo
                If Not Me.DesCbc.Equals(.DesCbc) Then
                    Return False
                End If
                If Not Me.Des3Cbc.Equals(.Des3Cbc) Then
                    Return False
                End If
                If Not Me.AesCbc.Equals(.AesCbc) Then
                    Return False
                End If
                ' The key size is compared even when AesCbc is "Off", so two instances that both
                ' disable AES but store different key texts are unequal.
                If Not Me.AesCbcKey.Equals(.AesCbcKey) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' プロパティ展開：DES On/Off設定
        ''' </summary>
        ''' <value>
        ''' true：有効化 COMMON_ON
        ''' false：無効化 COMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks>Privateは文字列</remarks>
        <XmlIgnore()> _
        Public Property IsDesCbc() As Boolean
            Get
                ' Nothing or empty text is written back as "Off". Reading IsDesCbc therefore
                ' changes what DesCbc returns, what Equals sees and what is serialized.
                If String.IsNullOrEmpty(myDesCbc) Then
                    myDesCbc = COMMON_OFF
                End If
                ' VB's = on strings follows Option Compare, which is binary unless the project
                ' sets Text. Only exactly "On" then gives True, and any other text gives False
                ' without an error.
                Return myDesCbc = COMMON_ON
            End Get
            Set(ByVal value As Boolean)
                ' Always stores one of the two constants, keeping the getter's test exact.
                If value Then
                    myDesCbc = COMMON_ON
                Else
                    myDesCbc = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' プロパティ展開：3DES On/Off設定
        ''' </summary>
        ''' <value>
        ''' true：有効化 COMMON_ON
        ''' false：無効化 COMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks>Privateは文字列</remarks>
        <XmlIgnore()> _
        Public Property IsDes3Cbc() As Boolean
            Get
                ' Same write-back of "Off" as IsDesCbc, applied to Des3Cbc.
                If String.IsNullOrEmpty(myDes3Cbc) Then
                    myDes3Cbc = COMMON_OFF
                End If
                Return myDes3Cbc = COMMON_ON
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myDes3Cbc = COMMON_ON
                Else
                    myDes3Cbc = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' プロパティ展開：AES On/Off設定
        ''' </summary>
        ''' <value>
        ''' true：有効化 COMMON_ON
        ''' false：無効化 COMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks>Privateは文字列</remarks>
        <XmlIgnore()> _
        Public Property IsAesCbc() As Boolean
            Get
                ' Same write-back of "Off" as IsDesCbc, applied to AesCbc. AesCbcKey is left
                ' untouched by this property in both directions.
                If String.IsNullOrEmpty(myAesCbc) Then
                    myAesCbc = COMMON_OFF
                End If
                Return myAesCbc = COMMON_ON
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myAesCbc = COMMON_ON
                Else
                    myAesCbc = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
