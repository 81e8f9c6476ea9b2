Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' S/MIME設定
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.Network")> _
Public Class CSMime
        ''' <summary>
        '''  アドレスの種類
        ''' </summary>
        ''' <remarks></remarks>
        Private myAddressType As String = ""

        ''' <summary>
        '''  アドレス番号
        ''' </summary>
        ''' <remarks></remarks>
        Private myAddressNo As String = ""

        ''' <summary>
        ''' 証明書サイズ
        ''' </summary>
        ''' <remarks></remarks>
        Private myCertSize As String = ""

        ''' <summary>
        ''' 証明書情報
        ''' </summary>
        Private myCertData As String = ""

        ''' <summary>
        ''' アドレスの種類
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressType() As String
            Get
                ' The type attribute here sets only a namespace, unlike the sibling classes, so
                ' the XML type name follows the class name CSMime. Renaming the class therefore
                ' changes the XML.
                Return myAddressType
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property

        ''' <summary>
        ''' アドレス番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal value As String)
                myAddressNo = value
            End Set
        End Property

        ''' <summary>
        ''' 証明書サイズ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CertSize() As String
            Get
                ' Kept as text and never checked against CertData. Both are copied and compared
                ' exactly as set.
                Return myCertSize
            End Get
            Set(ByVal value As String)
                myCertSize = value
            End Set
        End Property

        ''' <summary>
        ''' 証明書情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal value As String)
                myCertData = value
            End Set
        End Property


        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        '''<summary>
        '''  Create a copy of self.
        '''</summary>
        Public Function Copy() As CSMime
            ' String fields only, so copying the references is enough for an independent copy.
            Dim objInfo As CSMime = New CSMime()
            With objInfo
                .AddressType = AddressType
                .AddressNo = AddressNo
                .CertSize = CertSize
                .CertData = CertData
            End With
            Return objInfo
        End Function

        '''<summary>
        '''  Determines whether the specified CSMime instances are considered equal.
        '''</summary>
        Public Overloads Function Equals(ByVal objInfo As CSMime) As Boolean
            ' Compares the full certificate text ordinally. objInfo and every field of this
            ' instance must be non-null.
            With objInfo
                If Not (AddressType.Equals(.AddressType)) Then Return False
                If Not (AddressNo.Equals(.AddressNo)) Then Return False
                If Not (CertSize.Equals(.CertSize)) Then Return False
                If Not (CertData.Equals(.CertData)) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
