' Holds one certificate record as four strings: an address type, an address number, a size and the
' certificate data. Copy returns an independent copy, and Equals reports whether all four strings
' match exactly.
Imports System.Xml.Serialization


Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV612.Device.UserAuth.Parameter")> _
    Public Class CSMime

#Region "Fields"
        Private myAddressType As String
        Private myAddressNo As String
        Private myCertSize As String
        Private myCertData As String
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Every field starts as an empty string, never Nothing, so Equals can call String.Equals
        ''' on it.
        ''' </summary>
        Public Sub New()
            myAddressType = ""
            myAddressNo = ""
            myCertSize = ""
            myCertData = ""
        End Sub
#End Region

#Region "Properties"
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal value As String)
                myAddressType = value
            End Set
        End Property

        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal value As String)
                myAddressNo = value
            End Set
        End Property

        ''' <summary>
        ''' CertSize is set separately from CertData, and no code here keeps the two consistent.
        ''' </summary>
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal value As String)
                myCertSize = value
            End Set
        End Property

        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal value As String)
                myCertData = value
            End Set
        End Property
#End Region

#Region "Methods"
        Public Function Copy() As CSMime
            Dim target As New CSMime

            With target
                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                .CertData = Me.CertData
            End With

            Return target
        End Function

        ''' <summary>
        ''' Uses an ordinal, case-sensitive comparison and stops at the first mismatch. objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSMime) As Boolean
            With objInfo
                If Me.AddressType.Equals(.AddressType) = False Then
                    Return False
                End If

                If Me.AddressNo.Equals(.AddressNo) = False Then
                    Return False
                End If

                If Me.CertSize.Equals(.CertSize) = False Then
                    Return False
                End If

                If Me.CertData.Equals(.CertData) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region


    End Class


End Namespace
