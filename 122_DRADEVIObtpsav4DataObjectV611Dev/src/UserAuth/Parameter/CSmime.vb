' Holds one S/MIME certificate setting for an address book entry as four strings: the address
' type, the address number, the certificate size and the certificate data. Copy builds a new
' instance with the same strings, and Equals matches only when all four are equal ordinally,
' including case.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

	''' <summary>
	''' S/MIME設定情報
	''' </summary>
    <XmlType([Namespace]:="DataObjectV611.Device.UserAuth.Parameter")> _
	Public Class CSMime

		''' <summary>アドレス帳設定タイプ</summary>
		Private myAddressType As String
		''' <summary>対象アドレス帳番号</summary>
        Private myAddressNo As String
        ''' <summary>証明書ファイルサイズ</summary>
        Private myCertSize As String
        ''' <summary>証明書データ</summary>
		Private myCertData As String

        ''' <summary>アドレス帳設定タイプ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property

        ''' <summary>対象アドレス帳番号</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal Value As String)
                myAddressNo = Value
            End Set
        End Property

        ''' <summary>証明書ファイルサイズ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal Value As String)
                myCertSize = Value
            End Set
        End Property

        ''' <summary>証明書データ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CertData() As String
            Get
                ' CertSize is stored separately as text; nothing in this class checks it against
                ' the length of CertData.
                Return myCertData
            End Get
            Set(ByVal Value As String)
                myCertData = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All fields start empty rather than Nothing, so Copy and Equals work on a fresh
            ' instance.
            myAddressType = ""
            myAddressNo = ""
            myCertSize = ""
            myCertData = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSMime
            Dim result As New CSMime
            With result
                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                .CertData = Me.CertData
            End With
            Return result
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSMime) As Boolean
            ' The argument must not be Nothing, and a field set to Nothing on this side makes its
            ' Equals call throw. The fields are checked in declaration order, and the first
            ' mismatch returns False.
            With objInfo
                If (Not Me.AddressType.Equals(.AddressType)) Then Return False
                If (Not Me.AddressNo.Equals(.AddressNo)) Then Return False
                If (Not Me.CertSize.Equals(.CertSize)) Then Return False
                If (Not Me.CertData.Equals(.CertData)) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
