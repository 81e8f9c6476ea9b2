' Holds the Hdd option's Installed flag and Capacity, both kept as strings that start empty.
' CLoadingOption calls its Copy and Equals to copy and compare its Hdd member.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CHdd

        Private myInstalled As String = ""
        Private myCapacity As String = ""

        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property

        ''' <summary>
        ''' Capacity is stored as text with no parsing, so its value is kept exactly as it was set.
        ''' </summary>
        Public Property Capacity() As String
            Get
                Return myCapacity
            End Get
            Set(ByVal Value As String)
                myCapacity = Value
            End Set
        End Property

        ''' <summary>
        ''' Plain string assignment is enough here because strings are immutable, so the returned
        ''' CHdd is independent of this one.
        ''' </summary>
        Public Function Copy() As CHdd
            Dim objInfo As New CHdd
            With objInfo
                .Installed = Installed
                .Capacity = Capacity
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Values are compared as text, not as numbers, so a Capacity of "80" against "080" returns
        ''' False. A mismatch in Installed returns False before Capacity is read, and objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHdd) As Boolean
            With objInfo
                If Not Installed.Equals(.Installed) Then Return False
                If Not Capacity.Equals(.Capacity) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
