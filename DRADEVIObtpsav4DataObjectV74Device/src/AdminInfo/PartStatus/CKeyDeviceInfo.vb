' Holds the type, status and installed text of one key device entry as strings for XML
' serialization, with a Copy and Equals that go field by field.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.PartStatus")> _
    Public Class CKeyDeviceInfo

#Region "Member"
        ''' <summary>
        ''' Each field starts as an empty string so that Equals can call methods on it before any
        ''' value is assigned.
        ''' </summary>
        Private myType As String = ""

        Private myStatus As String = ""

        Private myInstalled As String = ""

#End Region

#Region "Property"
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal value As String)
                myStatus = value
            End Set
        End Property

        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal value As String)
                myInstalled = value
            End Set
        End Property

#End Region

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Instance"

        ''' <summary>
        ''' Strings are immutable, so copying their references gives a fully independent instance.
        ''' </summary>
        Public Function Copy() As CKeyDeviceInfo
            Dim theNew As New CKeyDeviceInfo
            With theNew
                .Type = Type
                .Status = Status
                .Installed = Installed
            End With
            Return theNew
        End Function

        ''' <summary>
        ''' Returns False at the first field that differs, comparing case-sensitively. The dotted
        ''' names read the argument, so it must not be Nothing. Because this is an overload,
        ''' collection lookups do not use it and fall back to reference equality.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyDeviceInfo) As Boolean
            With objInfo
                If Type.Equals(.Type) = False Then
                    Return False
                End If

                If Status.Equals(.Status) = False Then
                    Return False
                End If

                If Installed.Equals(.Installed) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
