' Carries one S/MIME certificate entry (address type, address number, certificate size and
' certificate data) as four strings serialized under the class's XML namespace. Copy and Equals
' cover exactly these four fields.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' S/MIME証明オブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CSMime

        '----メンバ変数------------------------------------------------------------------
        Private myAddressType As String = ""
        ''' <summary>
        ''' Size and data are stored independently; nothing here checks that CertSize agrees with
        ''' the length of CertData.
        ''' </summary>
        Private myAddressNo As String = ""
        Private myCertSize As String = ""
        ''' <summary>
        ''' The certificate body is kept as text. Copy shares the same string instance, which is
        ''' harmless because strings are immutable.
        ''' </summary>
        Private myCertData As String = ""

        '----定数------------------------------------------------------------------------

        '----Public---------------------------------------------------------------------

        ''' <summary>
        ''' AddressType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal value As String)
                myAddressType = value
            End Set
        End Property

        ''' <summary>
        ''' AddressNo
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
        ''' CertSize
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal value As String)
                myCertSize = value
            End Set
        End Property

        ''' <summary>
        ''' CertData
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

        '----Functions------------------------------------------------------------------

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSMime
            ' Assigns the four strings to a new instance. There are no nested objects, so the
            ' result shares no mutable state with this one.
            Dim _ret As New CSMime
            With _ret
                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                .CertData = Me.CertData
            End With
            Return _ret
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSMime) As Boolean
            With objInfo
                ' Compares in declaration order with ordinal, case-sensitive String.Equals and
                ' stops at the first mismatch. The certificate data is therefore only examined
                ' once the three shorter fields match. A Nothing argument, or a Nothing field on
                ' this side, throws NullReferenceException.
                If Me.AddressType.Equals(.AddressType) = False Then Return False
                If Me.AddressNo.Equals(.AddressNo) = False Then Return False
                If Me.CertSize.Equals(.CertSize) = False Then Return False
                If Me.CertData.Equals(.CertData) = False Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
