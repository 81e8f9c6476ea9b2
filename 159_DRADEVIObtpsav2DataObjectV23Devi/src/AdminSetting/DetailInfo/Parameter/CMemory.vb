' Carries two text values for memory, Installed and Capacity. Copy copies them into a new object,
' and Equals compares them one after the other. The constructor sets both to empty strings because
' Equals calls String.Equals on this object's values, and those values must therefore hold
' strings.
Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CMemory

        ''' <summary>Installed</summary>
        Private myInstalled As String
        ''' <summary>Capacity</summary>
        Private myCapacity As String

#Region "Property"

        ''' <summary>Installed</summary>
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property
        ''' <summary>Capacity</summary>
        Public Property Capacity() As String
            Get
                Return myCapacity
            End Get
            Set(ByVal Value As String)
                myCapacity = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            myInstalled = ""
            myCapacity = ""
        End Sub
#End Region

#Region "Copy"
        Public Function Copy() As CMemory
            Dim ret As New CMemory

            ' Strings are immutable, so copying the references gives a fully independent object.
            With ret
                .Installed = Me.Installed
                .Capacity = Me.Capacity
            End With

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, so "A" and
        ''' "a" count as different. A Nothing value on objInfo's side simply yields False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMemory) As Boolean
            With objInfo
                If Not Me.Installed.Equals(.Installed) Then
                    Return False
                End If
                If Not Me.Capacity.Equals(.Capacity) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
