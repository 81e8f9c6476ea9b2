' Holds one S/MIME certificate entry as strings for XML serialization: an address type, an address
' number, a size and the certificate data. The XmlType sets a namespace but no type name, so
' XmlSerializer uses the class name as the type. Copy assigns the four strings to a new instance,
' and Equals compares them in the same order, returning False at the first mismatch.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ' DataObjectV34.Device.AdminSetting.Network.CSMime
    ' 説明 : S/MIME
    '       
    ' 備考 : 
    '       
    ' 履歴 : 2009.10.26
    '       
    <XmlType(Namespace:="DataObjectV34.Device.AdminSetting.Network")> _
    Public Class CSMime

        ''' <summary>
        ''' All four values start as empty strings, so two new objects compare equal. CertSize and
        ''' CertData are stored separately as text.
        ''' </summary>
        Private myAddressType As String = ""
        Private myAddressNo As String = ""
        Private myCertSize As String = ""
        Private myCertData As String = ""

        ' アドレス種別 Add/Replace
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property
        ' アドレス番号
        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal Value As String)
                myAddressNo = Value
            End Set
        End Property
        ' データサイズ
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal Value As String)
                myCertSize = Value
            End Set
        End Property
        ' 証明書データ
        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal Value As String)
                myCertData = Value
            End Set
        End Property
#Region "Function"

        ''' <summary>S/MIME 情報をコピーします</summary>
        ''' <returns>コピーした S/MIME 情報</returns>
        ''' 
        Public Function Copy() As CSMime

            Dim work As New CSMime
            ' Strings are immutable, so the copy shares no changeable state with this object.
            With work
                .AddressType = AddressType
                .AddressNo = AddressNo
                .CertSize = CertSize
                .CertData = CertData
            End With

            Return work

        End Function
        ''' <summary>
        ''' S/MIME 情報の比較
        ''' </summary>
        ''' <param name="objInfo">比較する S/MIME 情報</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CSMime) As Boolean

            ' objInfo and this object's properties must not be Nothing. Comparisons are ordinal,
            ' so the certificate text must match exactly, including letter case and whitespace.
            With objInfo
                ' アドレス種別 Add/Replace
                If Not AddressType.Equals(.AddressType) Then
                    Return False
                End If
                ' アドレス番号
                If Not AddressNo.Equals(.AddressNo) Then
                    Return False
                End If
                ' データサイズ
                If Not CertSize.Equals(.CertSize) Then
                    Return False
                End If
                ' 証明書データ
                If Not CertData.Equals(.CertData) Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

    End Class
End Namespace
