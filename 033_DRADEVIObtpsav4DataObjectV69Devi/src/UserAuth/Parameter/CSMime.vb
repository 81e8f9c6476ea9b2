' Holds an address type, an address number, a certificate size and certificate data as
' XML-serializable text in the DataObjectV69.Device.UserAuth.Parameter namespace. The constructor
' starts every field as an empty string. Copy builds a new instance from those values, and Equals
' compares them with ordinal, case-sensitive string equality, so two freshly constructed instances
' compare equal.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' CSMimeクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.UserAuth.Parameter")> _
    Public Class CSMime

        ''' <summary>
        ''' AddressType Property
        ''' </summary>
        Public Property AddressType() As String
            Set(ByVal value As String)
                Me.myAddressType = value
            End Set
            Get
                Return Me.myAddressType
            End Get
        End Property
        Private myAddressType As String
        ''' <summary>
        ''' AddressNo Property
        ''' </summary>
        Public Property AddressNo() As String
            Set(ByVal value As String)
                Me.myAddressNo = value
            End Set
            Get
                Return Me.myAddressNo
            End Get
        End Property
        Private myAddressNo As String
        ''' <summary>
        ''' CertSize Property
        ''' </summary>
        Public Property CertSize() As String
            Set(ByVal value As String)
                Me.myCertSize = value
            End Set
            Get
                Return Me.myCertSize
            End Get
        End Property
        Private myCertSize As String
        ''' <summary>
        ''' CertData Property
        ''' </summary>
        Public Property CertData() As String
            Set(ByVal value As String)
                Me.myCertData = value
            End Set
            Get
                Return Me.myCertData
            End Get
        End Property
        Private myCertData As String

        ''' <summary>
        ''' 生成処理
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Fields start as "" rather than Nothing because Equals calls Equals on this
            ' instance's values and would fail on a Nothing field.
            Me.myAddressType = ""
            Me.myAddressNo = ""
            Me.myCertSize = ""
            Me.myCertData = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CSMime
            ' Every field is an immutable string, so copying the values leaves the new instance
            ' with no mutable state shared with this one.
            Dim tmpCSMime As New CSMime

            With tmpCSMime
                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                .CertData = Me.CertData
            End With

            Return tmpCSMime
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSMime) As Boolean

            ' objInfo must not be Nothing, since its members are read directly. The first
            ' differing field ends the check. CertSize is compared as text, so "10" and "010"
            ' differ. This is an Overloads rather than an override of Object.Equals, so collection
            ' lookups still match instances by reference.
            With objInfo
                If Me.AddressType.Equals(.AddressType) = False Then Return False
                If Me.AddressNo.Equals(.AddressNo) = False Then Return False
                If Me.CertSize.Equals(.CertSize) = False Then Return False
                If Me.CertData.Equals(.CertData) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
