' Holds one S/MIME certificate entry for an address-book record: which book it belongs to (type),
' which entry (number), a personal or shared kind, and the certificate bytes with their size kept
' as text. Each value sits in a plain field behind a pass-through property, so XML serialization
' reads and writes it directly. Copy builds a new instance by assigning each property in turn.
' Equals compares the strings field by field and ends with a byte-by-byte check of the certificate
' data.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' SMime設定を保持するクラス
    ''' </summary>
    ''' <remarks>イベント定義をする機種の条件と合わせ、FW(Ver.25)条件である</remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CSMimeSetting

#Region "定数"
        'アドレス帳登録情報:アドレス種別
        ''' <summary>アドレス種別 アドレス帳(個人/グループ)</summary>
        Public Const ADDRESSTYPE_ABBR As String = "Abbr"
        ''' <summary>アドレス種別 アドレス帳(プログラム)</summary>
        Public Const ADDRESSTYPE_PROGRAM As String = "Program"
#End Region

#Region "フィールド"
        ''' <summary>
        ''' Holds ADDRESSTYPE_ABBR or ADDRESSTYPE_PROGRAM in the class's own terms, but the setter
        ''' accepts any string without checking it.
        ''' </summary>
        Private myAddressType As String
        Private myAddressNo As String
        ''' <summary>
        ''' The size is text and is never checked against CertData.Length; Equals compares the two
        ''' separately.
        ''' </summary>
        Private myCertSize As String
        Private myCertData As Byte()
        Private myAddressKind As String
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' 登録アドレス帳種別を示す文字列(Abbr/Program)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property

        ''' <summary>
        ''' 対象のアドレス番号
        ''' </summary>
        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal Value As String)
                myAddressNo = Value
            End Set
        End Property

        ''' <summary>
        ''' 電子証明書ファイルのサイズ
        ''' </summary>
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal Value As String)
                myCertSize = Value
            End Set
        End Property

        ''' <summary>
        ''' 電子証明書のバイトデータ
        ''' </summary>
        Public Property CertData() As Byte()
            Get
                Return myCertData
            End Get
            Set(ByVal Value As Byte())
                myCertData = Value
            End Set
        End Property

        ''' <summary>
        ''' 個人・共有の設定
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            'デフォルトは空文字のまま
            myAddressType = ""
            myAddressNo = ""
            myCertSize = ""
            ' Nothing, not an empty array, marks an entry without a certificate; Equals treats
            ' Nothing and a zero-length array as different.
            myCertData = Nothing
            ' AddressKind is the only field that starts non-empty, so a new instance already reads
            ' as "Public".
            myAddressKind = "Public"
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CSMimeSetting
            Dim objCopy As New CSMimeSetting

            With objCopy
                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                .CertData = Me.CertData
                .AddressKind = Me.AddressKind
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSMimeSetting) As Boolean
            With objInfo
                ' The first three checks call Equals on this object's own strings, so those
                ' strings must not be Nothing; the constructor's "" values meet that.
                If Not Me.AddressType.Equals(.AddressType) Then Return False
                If Not Me.AddressNo.Equals(.AddressNo) Then Return False
                If Not Me.CertSize.Equals(.CertSize) Then Return False
                ' The shared String.Equals does not throw when either side is Nothing, and it
                ' treats two Nothing values as equal.
                If Not String.Equals(Me.AddressKind, .AddressKind) Then Return False
                ''CertData
                If IsNothing(Me.CertData) Then
                    If Not IsNothing(.CertData) Then Return False
                Else
                    If IsNothing(.CertData) Then Return False
                    If Me.CertData.Length <> .CertData.Length Then Return False
                    For i As Integer = 0 To Me.CertData.Length - 1
                        If Not Me.CertData(i) = .CertData(i) Then Return False
                    Next
                    For i As Integer = 0 To .CertData.Length - 1
                        If Not Me.CertData(i) = .CertData(i) Then Return False
                    Next
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
