' Holds a key device's type, status and installed text together with a nested CKeyDeviceList, for
' XML serialization. Copy and Equals handle the three strings directly and pass the nested list to
' its own Copy and Equals, so their results depend on that list type.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.PartStatus")> _
    Public Class CKeyDevice

#Region "Member"
        Private myType As String = ""

        Private myStatus As String = ""

        Private myInstalled As String = ""

        ''' <summary>
        ''' Created up front so the nested list is never Nothing on a new instance. Copy and Equals
        ''' call it without a check, so assigning Nothing through KeyDeviceList makes both fail.
        ''' </summary>
        Private myKeyDeviceList As New CKeyDeviceList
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

        Public Property KeyDeviceList() As CKeyDeviceList
            Get
                Return myKeyDeviceList
            End Get
            Set(ByVal value As CKeyDeviceList)
                myKeyDeviceList = value
            End Set
        End Property

#End Region

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Instance"

        Public Function Copy() As CKeyDevice
            Dim theNew As New CKeyDevice
            With theNew
                .Type = Type
                .Status = Status
                .Installed = Installed
                ' Takes the result of the list's own Copy rather than this field's reference.
                .KeyDeviceList = KeyDeviceList.Copy()
            End With
            Return theNew
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so only calls typed as CKeyDevice reach
        ''' it. Inside the With block, dotted names read the argument and bare names read this
        ''' instance. Strings compare case-sensitively, and the argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyDevice) As Boolean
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

                If KeyDeviceList.Equals(.KeyDeviceList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
