' Holds one certificate entry tied to an address: address type, address number, certificate size
' and certificate data, all as strings. The constructor sets each field to an empty string, so
' Copy and Equals work on a new instance without null checks. Copy duplicates the four strings,
' and Equals compares them in order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' Only a namespace is given, so the serialized type keeps the class name CSMime and is placed
    ''' in this XML namespace.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV322.Device.AdminSetting.Network")> _
    Public Class CSMime
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property
        Private myAddressType As String

        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal Value As String)
                myAddressNo = Value
            End Set
        End Property
        Private myAddressNo As String

        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal Value As String)
                myCertSize = Value
            End Set
        End Property
        Private myCertSize As String

        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal Value As String)
                myCertData = Value
            End Set
        End Property
        Private myCertData As String

        ''' <summary>
        ''' The fields have no initializers, so without these assignments they would be Nothing and
        ''' Equals would throw on a default instance.
        ''' </summary>
        Public Sub New()
            myAddressType = ""
            myAddressNo = ""
            myCertSize = ""
            myCertData = ""
        End Sub

        Public Function Copy() As CSMime
            Dim objCopy As New CSMime
            With objCopy
                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                .CertData = Me.CertData
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' The brackets on Equals only escape the name. CertSize is compared as text, so "0100" and
        ''' "100" differ, and comparison stops at the first mismatch.
        ''' </summary>
        Public Function [Equals](ByVal objInfo As CSMime) As Boolean
            With objInfo
                If Not Me.AddressType.Equals(.AddressType) Then
                    Return False
                End If
                If Not Me.AddressNo.Equals(.AddressNo) Then
                    Return False
                End If
                If Not Me.CertSize.Equals(.CertSize) Then
                    Return False
                End If
                If Not Me.CertData.Equals(.CertData) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
