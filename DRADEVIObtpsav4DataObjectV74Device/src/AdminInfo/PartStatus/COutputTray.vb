' Holds an output tray's type and status as strings for XML serialization; Copy builds an
' independent instance and Equals compares both fields.
Namespace AdminInfo.PartStatus
    ''' <summary>
    ''' Uses the same XML type namespace as the other part status classes.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.PartStatus")>
    Public Class COutputTray

#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Property "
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
#End Region

#Region " Method "
        Public Function Copy() As COutputTray
            Dim objInfo As New COutputTray
            With objInfo
                .Type = Me.Type
                .Status = Me.Status
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares both fields case-sensitively. The argument must not be Nothing, and collection
        ''' lookups do not call this overload.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COutputTray) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Status.Equals(.Status) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
