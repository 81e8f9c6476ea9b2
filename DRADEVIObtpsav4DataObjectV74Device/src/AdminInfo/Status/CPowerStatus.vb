' Carries four power-state strings of a device as an XML-serializable value object. Each property
' is plain text with no validation and defaults to an empty string. Copy and Equals walk the same
' four properties. A property added here must be added to both, or copies will drop it and
' comparisons will ignore it.
Namespace AdminInfo.Status
    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Status")>
    Public Class CPowerStatus

#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Property "
        Private mySubPower As String = ""
        Public Property SubPower() As String
            Get
                Return mySubPower
            End Get
            Set(ByVal Value As String)
                mySubPower = Value
            End Set
        End Property

        Private mySleep As String = ""
        Public Property Sleep() As String
            Get
                Return mySleep
            End Get
            Set(ByVal Value As String)
                mySleep = Value
            End Set
        End Property

        Private myLowPower As String = ""
        Public Property LowPower() As String
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As String)
                myLowPower = Value
            End Set
        End Property

        ''' <summary>
        ''' The fourth power state of the device's status message (SdkLibV74 reads it beside the
        ''' other three).
        ''' </summary>
        Private mySuperWarp As String = ""
        Public Property SuperWarp() As String
            Get
                Return mySuperWarp
            End Get
            Set(ByVal Value As String)
                mySuperWarp = Value
            End Set
        End Property
#End Region

#Region " Method "
        ''' <summary>
        ''' .NET strings are immutable, so assigning them gives the copy values that later edits to
        ''' this instance cannot change.
        ''' </summary>
        Public Function Copy() As CPowerStatus
            Dim objInfo As New CPowerStatus
            With objInfo
                .SubPower = Me.SubPower
                .Sleep = Me.Sleep
                .LowPower = Me.LowPower
                .SuperWarp = Me.SuperWarp
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False at the first differing property, comparing text exactly (ordinal and
        ''' case-sensitive). For example, Sleep "On" against "on" gives False. A Nothing argument,
        ''' or a property of this instance set to Nothing, raises NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPowerStatus) As Boolean
            With objInfo
                If Not Me.SubPower.Equals(.SubPower) Then Return False
                If Not Me.Sleep.Equals(.Sleep) Then Return False
                If Not Me.LowPower.Equals(.LowPower) Then Return False
                If Not Me.SuperWarp.Equals(.SuperWarp) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
