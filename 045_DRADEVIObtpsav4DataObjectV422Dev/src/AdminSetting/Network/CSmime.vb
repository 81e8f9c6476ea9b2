' Holds one S/MIME address entry and its certificate as four strings: address type, address
' number, certificate size and certificate data. The XmlType attribute puts the type in its own
' XML namespace instead of renaming it. The constructor starts every field as empty text. Copy and
' Equals then work over the four properties without any null handling of their own.
Option Strict Off
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Network

#Region "CSMime"

    ''' <summary>
    ''' This class defines an S/MIME address and its certificate
    ''' </summary><remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminSetting.Network")> _
    Public Class CSMime
        ''' <summary>
        ''' All four fields are empty until set. Nothing here checks that CertSize agrees with the
        ''' length of CertData.
        ''' </summary>
        Private myAddressType As String = ""
        Private myAddressNo As String = ""
        Private myCertSize As String = ""
        Private myCertData As String = ""

#Region "Property"

        ''' <summary>
        ''' Defines the S/MIME address type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressType() As String
            Get
                Return Me.myAddressType
            End Get
            Set(ByVal Value As String)
                Me.myAddressType = Value
            End Set
        End Property

        ''' <summary>
        ''' Defines the S/MIME address. The number depends on the machine.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressNo() As String
            Get
                Return Me.myAddressNo
            End Get
            Set(ByVal Value As String)
                Me.myAddressNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Defines the S/MIME certificate size
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CertSize() As String
            Get
                Return Me.myCertSize
            End Get
            Set(ByVal Value As String)
                Me.myCertSize = Value
            End Set
        End Property

        ''' <summary>
        ''' Defines the S/MIME certificate data
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CertData() As String
            Get
                Return Me.myCertData
            End Get
            Set(ByVal Value As String)
                Me.myCertData = Value
            End Set
        End Property

#End Region

#Region "New"

        ''' <summary>
        ''' Sets each field to "" again, repeating the initializers, so a new instance starts with
        ''' four empty strings that Equals can compare without hitting Nothing.
        ''' </summary>
        Public Sub New()
            Me.myAddressType = ""
            Me.myAddressNo = ""
            Me.myCertSize = ""
            Me.myCertData = ""
        End Sub


#End Region

#Region "Function"

        ''' <summary>
        ''' Returns a new entry with the same four strings. Strings are immutable, so later changes
        ''' to either entry do not reach the other.
        ''' </summary>
        Public Function Copy() As CSMime
            Dim objInfo As New CSMime()

            With objInfo
                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                .CertData = Me.CertData
            End With

            Return objInfo
        End Function


        ''' <summary>
        ''' Checks type, number, size and data in that order with ordinal, case-sensitive
        ''' String.Equals and stops at the first difference. Certificate data that differs in any
        ''' character, including whitespace, counts as different. objInfo must not be Nothing, and a
        ''' property set to Nothing on this instance raises NullReferenceException.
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

#End Region

    End Class

#End Region


End Namespace
