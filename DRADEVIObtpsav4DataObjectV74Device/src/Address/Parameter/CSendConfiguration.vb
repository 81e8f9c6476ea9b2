' Groups the settings for one send operation: a send group name, a target address type, and three
' child objects for notification, e-mail and address details. The constructor creates every child,
' so a new object can be copied, compared or reset straight away. Copy, Equals and SetDefault
' handle the strings themselves and call the matching method on each child for the rest.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")>
Public Class CSendConfiguration

    ''' <summary>
    ''' Names of the send groups; the constructor and SetDefault use Scan, and SendGroup accepts any
    ''' string, including values outside this list.
    ''' </summary>
    Public Const SendGroup_Scan As String = "Scan"
    Public Const SendGroup_Fax As String = "Fax"
    Public Const SendGroup_DoNotCare As String = "DoNotCare"
    Public Const SendGroup_Send As String = "Send"

    Dim mySendGroup As String
    Dim myNotificationMode As CNotificationMode
    Dim myEmailInfo As CEmailInfo
    Dim myTargetAddressType As String
    Dim myAddressInfo As CAddressInfo

    Public Sub New()
        mySendGroup = SendGroup_Scan
        myNotificationMode = New CNotificationMode
        myEmailInfo = New CEmailInfo
        ' TargetAddressType starts as "Single"; SetDefault does not touch it, so it keeps whatever
        ' value it has at reset.
        myTargetAddressType = "Single"
        myAddressInfo = New CAddressInfo
    End Sub

    ''' <summary>
    ''' Assigns each child's own Copy result instead of the child reference, and copies the two
    ''' strings, which are immutable.
    ''' </summary>
    Public Function Copy() As CSendConfiguration
        Copy = New CSendConfiguration

        With Copy

            .SendGroup = Me.SendGroup
            .NotificationMode = Me.NotificationMode.Copy
            .EmailInfo = Me.EmailInfo.Copy
            .TargetAddressType = Me.TargetAddressType
            .AddressInfo = Me.AddressInfo.Copy

        End With
    End Function

    ''' <summary>
    ''' String members use ordinal, case-sensitive comparison, and children use their own typed
    ''' Equals; all five members must match, and the first difference returns False without checking
    ''' the rest.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CSendConfiguration) As Boolean
        With objInfo
            If Not Me.SendGroup.Equals(.SendGroup) Then Return False
            If Not Me.NotificationMode.Equals(.NotificationMode) Then Return False
            If Not Me.EmailInfo.Equals(.EmailInfo) Then Return False
            If Not Me.TargetAddressType.Equals(.TargetAddressType) Then Return False
            If Not Me.AddressInfo.Equals(.AddressInfo) Then Return False
        End With

        Return True
    End Function

    ''' <summary>
    ''' Calls SetDefault on the existing children instead of creating new ones, so the same child
    ''' objects are kept and references obtained earlier through the child properties stay attached.
    ''' </summary>
    Public Sub SetDefault()
        mySendGroup = SendGroup_Scan
        myNotificationMode.SetDefault()
        myEmailInfo.SetDefault()
        myAddressInfo.SetDefault()
    End Sub

    Public Property SendGroup() As String
        Get
            Return mySendGroup
        End Get
        Set(ByVal Value As String)
            mySendGroup = Value
        End Set
    End Property


    Public Property NotificationMode() As CNotificationMode
        Get
            Return myNotificationMode
        End Get
        Set(ByVal Value As CNotificationMode)
            myNotificationMode = Value
        End Set
    End Property

    Public Property EmailInfo() As CEmailInfo
        Get
            Return myEmailInfo
        End Get
        Set(ByVal Value As CEmailInfo)
            myEmailInfo = Value
        End Set
    End Property

    Public Property TargetAddressType() As String
        Get
            Return myTargetAddressType
        End Get
        Set(ByVal Value As String)
            myTargetAddressType = Value
        End Set
    End Property

    Public Property AddressInfo() As CAddressInfo
        Get
            Return myAddressInfo
        End Get
        Set(ByVal Value As CAddressInfo)
            myAddressInfo = Value
        End Set
    End Property


End Class
End Namespace
