' Holds four strings: an address type, an address number, a certificate size and certificate data.
' The XmlType attribute sets only a namespace, so the XML type name defaults to the class name.
' The constructor makes every field empty rather than Nothing, which Equals relies on when it
' calls Equals on Me's fields. Copy assigns the four strings to a new instance.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType([Namespace]:="DataObjectV65.Device.AdminSetting.Network")> _
    Public Class CSMime

        Private myAddressType As String
        Private myAddressNo As String
        Private myCertSize As String
        Private myCertData As String

        ''' <summary>
        ''' Declared without an access modifier; VB properties default to Public, so XmlSerializer
        ''' still includes it.
        ''' </summary>
        Property AddressType As String
            Get
                Return myAddressType
            End Get
            Set(ByVal value As String)
                myAddressType = value
            End Set
        End Property
        Property AddressNo As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal value As String)
                myAddressNo = value
            End Set
        End Property
        Property CertSize As String
            Get
                Return myCertSize
            End Get
            Set(ByVal value As String)
                myCertSize = value
            End Set
        End Property
        Property CertData As String
            Get
                Return myCertData
            End Get
            Set(ByVal value As String)
                myCertData = value
            End Set
        End Property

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
        ''' Returns True only when all four strings match under ordinal, case-sensitive comparison;
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSMime) As Boolean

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


    End Class
End Namespace
