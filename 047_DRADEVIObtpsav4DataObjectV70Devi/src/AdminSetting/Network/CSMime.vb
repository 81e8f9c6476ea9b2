' Holds one S/MIME certificate entry as four strings: address type, address number, certificate
' size and certificate data, all empty by default. The XmlType attribute sets only the XML
' namespace, so the serialized type name stays CSMime. Copy copies the four strings to a new
' instance. Equals compares them in order with ordinal string comparison and stops at the first
' difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' S/MIMEクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' Declared    2007/06/19
    ''' </history>
    ''' ----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV70.Device.AdminSetting.Network")> _
    Public Class CSMime

#Region " Member Variables "
        Private myAddressType As String = ""
        Private myAddressNo As String = ""
        Private myCertSize As String = ""
        ''' <summary>
        ''' CertSize and CertData are set independently; nothing in this class derives one from the
        ''' other.
        ''' </summary>
        Private myCertData As String = ""
#End Region

#Region " Properties "

#Region " TypeInfo "
        Public Sub New()

        End Sub
#End Region

#Region " Common "

        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property

        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal Value As String)
                myAddressNo = Value
            End Set
        End Property

        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal Value As String)
                myCertSize = Value
            End Set
        End Property

        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal Value As String)
                myCertData = Value
            End Set
        End Property

#End Region

#End Region

#Region " 公開メソッド "

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' 複製処理。
        ''' </summary>
        ''' <returns>コピーした新しいオブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' Declared    2007/06/18
        ''' </history>
        ''' ----------------------------------------------------------------------------
        Public Function Copy() As CSMime

            Dim objClone As New CSMime

            ' Strings are immutable, so sharing them with the original cannot let a change to one
            ' object alter the other.
            objClone.AddressType = AddressType
            objClone.AddressNo = AddressNo
            objClone.CertSize = CertSize
            objClone.CertData = CertData

            Return objClone
        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' 比較処理。
        ''' </summary>
        ''' <returns>True：等しい False:等しくない</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' Declared    2006/05/18
        ''' </history>
        ''' ----------------------------------------------------------------------------
        ''' <param name="objInfo">比較対象</param>
        Public Function Equals(ByVal objInfo As CSMime) As Boolean


            ' A Nothing argument throws NullReferenceException at the first access. A field of
            ' this object set to Nothing throws on its own Equals call.
            With objInfo
                If Not AddressType.Equals(.AddressType) Then Return False
                If Not AddressNo.Equals(.AddressNo) Then Return False
                If Not CertSize.Equals(.CertSize) Then Return False
                ' CertData is compared last, so the certificate text is only compared once the
                ' three other fields already match.
                If Not CertData.Equals(.CertData) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
