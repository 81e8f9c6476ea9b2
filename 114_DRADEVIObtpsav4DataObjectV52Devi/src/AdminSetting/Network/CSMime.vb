' Holds one S/MIME certificate record as four strings: address type, address number, certificate
' size and certificate data. It is serialized under the namespace given in its XmlType attribute.
' Copy produces a new instance with the same four values, and Equals checks them in that order.
' The size is kept as text beside the data, and nothing here checks that the two agree.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' S/MIMEの電子証明書情報を管理するクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV52.Device.AdminSetting.Network")> _
    Public Class CSMime

        Private myAddressType As String = ""
        Private myAddressNo As String = ""
        Private myCertSize As String = ""
        Private myCertData As String = ""

        ''' <summary>S/MIMEのアドレスタイプを持ちます。</summary>
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal value As String)
                myAddressType = value
            End Set
        End Property

        ''' <summary>S/MIMEのアドレスNOを持ちます。</summary>
        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal value As String)
                myAddressNo = value
            End Set
        End Property

        ''' <summary>S/MIMEの電子証明書サイズを持ちます。</summary>
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal value As String)
                myCertSize = value
            End Set
        End Property

        ''' <summary>S/MIMEの電子証明書データを持ちます。</summary>
        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal value As String)
                myCertData = value
            End Set
        End Property

        ''' <summary>
        ''' S/MIMEクラスのコンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>DeepCopy済みの本クラスのインスタンス</returns>
        Public Function Copy() As CSMime
            ' Sharing the string references gives an independent copy, because .NET strings are
            ' immutable.
            Dim ret As New CSMime

            With ret
                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                .CertData = Me.CertData
            End With
            Return ret
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <returns>比較結果</returns>
        Public Function Equals(ByVal objInfo As CSMime) As Boolean

            With objInfo
                ' Uses ordinal, case-sensitive comparison and returns False at the first mismatch.
                ' objInfo must not be Nothing, and each field on this instance must be
                ' non-Nothing. A new instance meets that, since every field starts as an empty
                ' string.
                If Not Me.AddressType.Equals(.AddressType) Then Return False
                If Not Me.AddressNo.Equals(.AddressNo) Then Return False
                If Not Me.CertSize.Equals(.CertSize) Then Return False
                If Not Me.CertData.Equals(.CertData) Then Return False

            End With

            '全てのチェックをクリアした場合は"True"を返却する
            Return True
        End Function

    End Class

End Namespace
