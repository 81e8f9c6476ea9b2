' Holds six system mode and lock settings as plain strings, with no parsing or checks of their
' values, plus a field-by-field Copy and Equals. The constructor sets every field to "" so that
' Equals can call .Equals on each field without first testing for Nothing.
Namespace AdminInfo.Status

''' <summary>
''' XmlSerializer writes each of the six read/write properties under this namespace and rebuilds
''' instances through the public parameterless constructor.
''' </summary>
<Xml.Serialization.XmlType(NameSpace:="DataObjectV34.Device.AdminInfo.Status")> _
Public Class CSystemStatus
#Region "Property"
    Private myServiceMode As String
    Public Property ServiceMode() As String
        Get
            Return myServiceMode
        End Get
        Set(ByVal Value As String)
            myServiceMode = Value
        End Set
    End Property

    Private myAdminMode As String
    Public Property AdminMode() As String
        Get
            Return myAdminMode
        End Get
        Set(ByVal Value As String)
            myAdminMode = Value
        End Set
    End Property

    Private myDeviceLock As String
    Public Property DeviceLock() As String
        Get
            Return myDeviceLock
        End Get
        Set(ByVal Value As String)
            myDeviceLock = Value
        End Set
    End Property

    Private myTwainLock As String
    Public Property TwainLock() As String
        Get
            Return myTwainLock
        End Get
        Set(ByVal Value As String)
            myTwainLock = Value
        End Set
    End Property

    Private myProgramUpdate As String
    Public Property ProgramUpdate() As String
        Get
            Return myProgramUpdate
        End Get
        Set(ByVal Value As String)
            myProgramUpdate = Value
        End Set
    End Property

    Private myInterrupt As String
    Public Property Interrupt() As String
        Get
            Return myInterrupt
        End Get
        Set(ByVal Value As String)
            myInterrupt = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New()
        myServiceMode = ""
        myAdminMode = ""
        myDeviceLock = ""
        myTwainLock = ""
        myProgramUpdate = ""
        myInterrupt = ""

    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' Strings are immutable, so handing over the same references still leaves the copy unaffected
    ''' by later sets on this instance.
    ''' </summary>
    Public Function Copy() As CSystemStatus
        Dim objNew As New CSystemStatus
        With objNew
            .ServiceMode = ServiceMode
            .AdminMode = AdminMode
            .DeviceLock = DeviceLock
            .TwainLock = TwainLock
            .ProgramUpdate = ProgramUpdate
            .Interrupt = Interrupt
        End With

        Return objNew
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Checks the six fields in declared order with case-sensitive String.Equals and returns False
    ''' at the first mismatch; for example, two objects that differ only in TwainLock return False
    ''' at the fourth test. objInfo must not be Nothing. This overloads rather than overrides
    ''' Object.Equals, so ArrayList lookups still use reference equality.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSystemStatus) As Boolean

        With objInfo
            If ServiceMode.Equals(.ServiceMode) = False Then Return False
            If AdminMode.Equals(.AdminMode) = False Then Return False
            If DeviceLock.Equals(.DeviceLock) = False Then Return False
            If TwainLock.Equals(.TwainLock) = False Then Return False
            If ProgramUpdate.Equals(.ProgramUpdate) = False Then Return False
            If Interrupt.Equals(.Interrupt) = False Then Return False

        End With

        Return True

    End Function
#End Region

End Class
End Namespace
