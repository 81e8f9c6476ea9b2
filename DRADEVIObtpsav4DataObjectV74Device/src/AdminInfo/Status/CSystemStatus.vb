' Groups six mode and lock indicators of a device as text in an XML-serializable object. No
' property interprets or validates its value, and each starts as an empty string. Copy and Equals
' visit the same six properties in declaration order, and both must be extended together when a
' property is added.
Namespace AdminInfo.Status
    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Status")>
    Public Class CSystemStatus

#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Property "
        ''' <summary>
        ''' ServiceMode and AdminMode are kept as raw text. Nothing here converts them to Boolean or
        ''' checks their spelling.
        ''' </summary>
        Private myServiceMode As String = ""
        Public Property ServiceMode() As String
            Get
                Return myServiceMode
            End Get
            Set(ByVal Value As String)
                myServiceMode = Value
            End Set
        End Property

        Private myAdminMode As String = ""
        Public Property AdminMode() As String
            Get
                Return myAdminMode
            End Get
            Set(ByVal Value As String)
                myAdminMode = Value
            End Set
        End Property

        ''' <summary>
        ''' DeviceLock and TwainLock are independent values, so setting one leaves the other
        ''' unchanged.
        ''' </summary>
        Private myDeviceLock As String = ""
        Public Property DeviceLock() As String
            Get
                Return myDeviceLock
            End Get
            Set(ByVal Value As String)
                myDeviceLock = Value
            End Set
        End Property

        Private myTwainLock As String = ""
        Public Property TwainLock() As String
            Get
                Return myTwainLock
            End Get
            Set(ByVal Value As String)
                myTwainLock = Value
            End Set
        End Property

        Private myProgramUpdate As String = ""
        Public Property ProgramUpdate() As String
            Get
                Return myProgramUpdate
            End Get
            Set(ByVal Value As String)
                myProgramUpdate = Value
            End Set
        End Property

        Private myInterrupt As String = ""
        Public Property Interrupt() As String
            Get
                Return myInterrupt
            End Get
            Set(ByVal Value As String)
                myInterrupt = Value
            End Set
        End Property
#End Region

#Region " Method "
        ''' <summary>
        ''' Returns a separate instance that later edits do not reach, because the two objects share
        ''' only immutable strings.
        ''' </summary>
        Public Function Copy() As CSystemStatus
            Dim objInfo As New CSystemStatus
            With objInfo
                .ServiceMode = Me.ServiceMode
                .AdminMode = Me.AdminMode
                .DeviceLock = Me.DeviceLock
                .TwainLock = Me.TwainLock
                .ProgramUpdate = Me.ProgramUpdate
                .Interrupt = Me.Interrupt
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Uses exact, case-sensitive comparison and stops at the first mismatch. For example,
        ''' objects that differ only in Interrupt still run the five earlier checks before returning
        ''' False. Passing Nothing raises NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemStatus) As Boolean
            With objInfo
                If Not Me.ServiceMode.Equals(.ServiceMode) Then Return False
                If Not Me.AdminMode.Equals(.AdminMode) Then Return False
                If Not Me.DeviceLock.Equals(.DeviceLock) Then Return False
                If Not Me.TwainLock.Equals(.TwainLock) Then Return False
                If Not Me.ProgramUpdate.Equals(.ProgramUpdate) Then Return False
                If Not Me.Interrupt.Equals(.Interrupt) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
