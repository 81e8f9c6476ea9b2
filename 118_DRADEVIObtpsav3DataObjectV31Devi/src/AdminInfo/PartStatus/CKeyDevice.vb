' Holds a key device's Type, Status and Installed values as strings that start empty. Copy
' produces a new instance holding the same three values, and Equals compares them one by one.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminInfo.Certificate

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV31.Device.AdminInfo.PartStatus")> Public Class CKeyDevice

        Public Sub New()
        End Sub

        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Private myStatus As String = ""
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property
        ''' <summary>
        ''' Kept as a string like the others, so any comparison is textual; for example, "1" and
        ''' "true" count as different values.
        ''' </summary>
        Private myInstalled As String = ""
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property
        Public Function Copy() As CKeyDevice
            Dim objInfo As New CKeyDevice
            With objInfo
                .Type = Type
                .Status = Status
                .Installed = Installed
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False at the first unequal string, checking Type, then Status, then Installed. A
        ''' Nothing argument or a Nothing string on this instance makes it throw.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyDevice) As Boolean
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Status.Equals(.Status) Then Return False
                If Not Installed.Equals(.Installed) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
