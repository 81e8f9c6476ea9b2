' Holds one S/MIME certificate record as four text fields: address type, address number, size and
' data. The XmlType attribute sets only an XML namespace, so the serialized type name stays the
' class name CSMime. Copy and the typed Equals treat all four fields as plain strings.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlTypeAttribute(Namespace:="DataObjectV611.Device.AdminSetting.Network")> _
    Public Class CSMime

#Region "メンバ変数"

        ''' <summary>
        ''' Free text; no check limits it to particular address types.
        ''' </summary>
        Private myAddressType As String = "" 'SMIMEのアドレスタイプ(mail/File)
        Private myAddressNo As String = "" 'アドレス番号
        ''' <summary>
        ''' Size and data are independent strings; nothing here checks that CertSize matches the
        ''' length of CertData.
        ''' </summary>
        Private myCertSize As String = "" 'サイズ
        Private myCertData As String = "" 'データ

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' SMIMEのアドレスタイプ
        ''' </summary>
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal value As String)
                myAddressType = value
            End Set
        End Property

        ''' <summary>
        ''' SMIMEのアドレス番号
        ''' </summary>
        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal value As String)
                myAddressNo = value
            End Set
        End Property

        ''' <summary>
        ''' SMIMEのサイズ
        ''' </summary>
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal value As String)
                myCertSize = value
            End Set
        End Property

        ''' <summary>
        ''' SMIMEのデータ
        ''' </summary>
        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal value As String)
                myCertData = value
            End Set
        End Property

#End Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' All four members are immutable strings, so the copy shares no state that can change.
        ''' </summary>
        Public Function Copy() As CSMime
            Dim objNew As New CSMime
            With objNew
                .AddressType = AddressType
                .AddressNo = AddressNo
                .CertSize = CertSize
                .CertData = CertData
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Ordinal comparison, so certificate data that differs only in letter case, such as "AB"
        ''' against "ab", counts as different. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSMime) As Boolean
            With objInfo
                If Not AddressType.Equals(.AddressType) Then Return False
                If Not AddressNo.Equals(.AddressNo) Then Return False
                If Not CertSize.Equals(.CertSize) Then Return False
                If Not CertData.Equals(.CertData) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
