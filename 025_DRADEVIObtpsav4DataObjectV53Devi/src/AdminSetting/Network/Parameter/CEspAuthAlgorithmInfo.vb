Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' 「ESP認証アルゴリズム設定」クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="EspAuthAlgorithmInfo")> _
    Public Class CEspAuthAlgorithmInfo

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
        ''' SHA-256設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Sha2Key_256 As String = "256"
        ''' <summary>
        ''' SHA-384設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Sha2Key_384 As String = "384"
        ''' <summary>
        ''' SHA-512設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Sha2Key_512 As String = "512"
        ''' <summary>
        ''' SHA-256，SHA-384設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Sha2Key_256_384 As String = "256_384"
        ''' <summary>
        ''' SHA-384，SHA-512設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Sha2Key_384_512 As String = "384_512"
        ''' <summary>
        ''' SHA-256，SHA-384，SHA-512設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Sha2Key_All As String = "All"

#End Region
#Region "プロパティ"
        ''' <summary>
        ''' Md5設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myMd5 As String = COMMON_OFF
        ''' <summary>
        ''' Md5設定プロパティ
        ''' </summary>
        ''' <value>COMMON_ONかCOMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Md5() As String
            Get
                ' Raw On/Off text as serialized. IsMd5 is the Boolean view of the same field.
                Return myMd5
            End Get
            Set(ByVal Value As String)
                myMd5 = Value
            End Set
        End Property
        ''' <summary>
        ''' Sha1設定
        ''' </summary>
        ''' <remarks></remarks>
        Private mySha1 As String = COMMON_OFF
        ''' <summary>
        ''' Sha1 設定プロパティ
        ''' </summary>
        ''' <value>COMMON_ONかCOMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Sha1() As String
            Get
                Return mySha1
            End Get
            Set(ByVal Value As String)
                mySha1 = Value
            End Set
        End Property
        ''' <summary>
        ''' Sha2設定
        ''' </summary>
        ''' <remarks></remarks>
        Private mySha2 As String = COMMON_OFF
        ''' <summary>
        ''' Sha2 設定プロパティ
        ''' </summary>
        ''' <value>COMMON_ONかCOMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Sha2() As String
            Get
                Return mySha2
            End Get
            Set(ByVal Value As String)
                mySha2 = Value
            End Set
        End Property
        ''' <summary>
        ''' SHA2 鍵のビット数
        ''' </summary>
        ''' <remarks></remarks>
        Private mySha2Key As String = COMMON_OFF
        ''' <summary>
        ''' SHA2 鍵のビット数 プロパティ
        ''' </summary>
        ''' <value>Sha2Key_256: SHA-256設定
        '''Sha2Key_384: SHA-384設定
        '''Sha2Key_512: SHA-512設定
        '''Sha2Key_256_384: SHA-256，SHA-384設定
        '''Sha2Key_384_512: SHA-384，SHA-512設定
        '''Sha2Key_All: SHA-256，SHA-384，SHA-512設定
        ''' </value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Sha2Key() As String
            Get
                ' Holds one Sha2Key_ text naming a set of SHA-2 sizes. "256_384" selects SHA-256
                ' and SHA-384, and "All" selects 256, 384 and 512. Only neighbouring pairs have a
                ' constant, so 256 with 512 alone has no value. The field starts as COMMON_OFF,
                ' which is outside that set, and has no Is... view.
                Return mySha2Key
            End Get
            Set(ByVal Value As String)
                mySha2Key = Value
            End Set
        End Property
        ''' <summary>
        ''' AesXcbc設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myAesXcbc As String = COMMON_OFF
        ''' <summary>
        ''' Aes Xcbc 設定プロパティ
        ''' </summary>
        ''' <value>COMMON_ONかCOMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AesXcbc() As String
            Get
                Return myAesXcbc
            End Get
            Set(ByVal Value As String)
                myAesXcbc = Value
            End Set
        End Property
        ''' <summary>
        ''' EspAuthAlgorithmXcbc 設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myEspAuthAlgorithmXcbc As String = COMMON_OFF
        ''' <summary>
        ''' Esp Auth Algorithm Xcbc 設定プロパティ
        ''' </summary>
        ''' <value>COMMON_ONかCOMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EspAuthAlgorithmXcbc() As String
            Get
                ' A separate field from AesXcbc. Copy, Equals and the Is... properties treat the
                ' two independently.
                Return myEspAuthAlgorithmXcbc
            End Get
            Set(ByVal Value As String)
                myEspAuthAlgorithmXcbc = Value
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
        Public Function Copy() As CEspAuthAlgorithmInfo
            ' All six fields are immutable strings, so assignment is a full copy.
            Dim objCopyInstance As CEspAuthAlgorithmInfo = New CEspAuthAlgorithmInfo()
            With objCopyInstance
                .Md5 = Me.Md5
                .Sha1 = Me.Sha1
                .Sha2 = Me.Sha2
                .Sha2Key = Me.Sha2Key
                .AesXcbc = Me.AesXcbc
                .EspAuthAlgorithmXcbc = Me.EspAuthAlgorithmXcbc
            End With
            Return objCopyInstance
        End Function

        ''' <summary>
        ''' インスタンスを比較する関数 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CEspAuthAlgorithmInfo) As Boolean
            ' objInfo and all six of this record's strings must be non-null. Comparison is
            ' case-sensitive, so "on" does not match COMMON_ON.
            With objInfo
                If Not Me.Md5.Equals(.Md5) Then
                    Return False
                End If
                If Not Me.Sha1.Equals(.Sha1) Then
                    Return False
                End If
                If Not Me.Sha2.Equals(.Sha2) Then
                    Return False
                End If
                ' Sha2Key is compared even when Sha2 is Off. Two records with SHA-2 disabled can
                ' still differ only by key text.
                If Not Me.Sha2Key.Equals(.Sha2Key) Then
                    Return False
                End If
                If Not Me.AesXcbc.Equals(.AesXcbc) Then
                    Return False
                End If
                If Not Me.EspAuthAlgorithmXcbc.Equals(.EspAuthAlgorithmXcbc) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' プロパティ展開：Md5 On/Off設定
        ''' </summary>
        ''' <value>
        ''' true：有効化 COMMON_ON
        ''' false：無効化 COMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks>Privateは文字列</remarks>
        <XmlIgnore()> _
        Public Property IsMd5() As Boolean
            Get
                ' An empty or Nothing field is rewritten to COMMON_OFF, so reading this flag
                ' changes what Md5 returns and what Equals compares.
                If String.IsNullOrEmpty(myMd5) Then
                    myMd5 = COMMON_OFF
                End If
                ' Any text other than COMMON_ON reads as false.
                Return myMd5 = COMMON_ON
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myMd5 = COMMON_ON
                Else
                    myMd5 = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' プロパティ展開：Sha1 On/Off設定
        ''' </summary>
        ''' <value>
        ''' true：有効化 COMMON_ON
        ''' false：無効化 COMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks>Privateは文字列</remarks>
        <XmlIgnore()> _
        Public Property IsSha1() As Boolean
            Get
                ' Same normalization as IsMd5: reading can write COMMON_OFF into the field.
                If String.IsNullOrEmpty(mySha1) Then
                    mySha1 = COMMON_OFF
                End If
                Return mySha1 = COMMON_ON
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySha1 = COMMON_ON
                Else
                    mySha1 = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' プロパティ展開：Sha2 On/Off設定
        ''' </summary>
        ''' <value>
        ''' true：有効化 COMMON_ON
        ''' false：無効化 COMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks>Privateは文字列</remarks>
        <XmlIgnore()> _
        Public Property IsSha2() As Boolean
            Get
                ' Same normalization as IsMd5. Setting this flag leaves Sha2Key unchanged.
                If String.IsNullOrEmpty(mySha2) Then
                    mySha2 = COMMON_OFF
                End If
                Return mySha2 = COMMON_ON
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySha2 = COMMON_ON
                Else
                    mySha2 = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' プロパティ展開：Aes Xcbc On/Off設定
        ''' </summary>
        ''' <value>
        ''' true：有効化 COMMON_ON
        ''' false：無効化 COMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks>Privateは文字列</remarks>
        <XmlIgnore()> _
        Public Property IsAesXcbc() As Boolean
            Get
                ' Same normalization as IsMd5. It touches only myAesXcbc, never
                ' myEspAuthAlgorithmXcbc.
                If String.IsNullOrEmpty(myAesXcbc) Then
                    myAesXcbc = COMMON_OFF
                End If
                Return myAesXcbc = COMMON_ON
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myAesXcbc = COMMON_ON
                Else
                    myAesXcbc = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' プロパティ展開：Esp Auth Algorithm Xcbc On/Off設定
        ''' </summary>
        ''' <value>
        ''' true：有効化 COMMON_ON
        ''' false：無効化 COMMON_OFF
        ''' </value>
        ''' <returns></returns>
        ''' <remarks>Privateは文字列</remarks>
        <XmlIgnore()> _
        Public Property IsEspAuthAlgorithmXcbc() As Boolean
            Get
                ' Same normalization as IsMd5. It touches only myEspAuthAlgorithmXcbc, never
                ' myAesXcbc.
                If String.IsNullOrEmpty(myEspAuthAlgorithmXcbc) Then
                    myEspAuthAlgorithmXcbc = COMMON_OFF
                End If
                Return myEspAuthAlgorithmXcbc = COMMON_ON
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEspAuthAlgorithmXcbc = COMMON_ON
                Else
                    myEspAuthAlgorithmXcbc = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
