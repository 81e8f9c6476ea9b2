' Holds one S/MIME certificate record as four strings: address type, address number, certificate
' size and certificate data. It sets an XML namespace rather than a type name, so the serialized
' type keeps the class name CSMime within that namespace. The constructor sets every field to an
' empty string, so a new instance can be copied and compared at once.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' S/MIME情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminSetting.Network")> _
    Public Class CSMime

#Region "Property"

        ''' <summary>アドレス種別</summary>
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property
        Private myAddressType As String

        ''' <summary>アドレス番号</summary>
        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal Value As String)
                myAddressNo = Value
            End Set
        End Property
        Private myAddressNo As String

        ''' <summary>証明書サイズ</summary>
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal Value As String)
                myCertSize = Value
            End Set
        End Property
        Private myCertSize As String

        ''' <summary>証明書情報</summary>
        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal Value As String)
                myCertData = Value
            End Set
        End Property
        Private myCertData As String
#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The fields have no initialisers, so these assignments are what keeps them from being
            ' Nothing; Equals calls .Equals on each one and would throw on Nothing.
            myAddressType = ""
            myAddressNo = ""
            myCertSize = ""
            myCertData = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>データコピー処理</summary>
        Public Function Copy() As CSMime

            ' Because all four properties are immutable strings, direct assignment gives a clone
            ' that changes independently of this record.
            Dim objNew As CSMime = New CSMime

            With objNew
                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                .CertData = Me.CertData
            End With
            Return objNew
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' データ比較処理
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSMime) As Boolean

            ' Returns False at the first field that differs, using ordinal comparison. Passing
            ' Nothing for objInfo throws NullReferenceException.
            With objInfo
                If Not Me.AddressType.Equals(.AddressType) Then Return False
                If Not Me.AddressNo.Equals(.AddressNo) Then Return False
                If Not Me.CertSize.Equals(.CertSize) Then Return False
                If Not Me.CertData.Equals(.CertData) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
