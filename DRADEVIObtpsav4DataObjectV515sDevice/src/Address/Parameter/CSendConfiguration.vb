' Bundles the settings of one send job into an object that an XmlSerializer maps to the type name
' SendConfiguration: a send group name, a notification mode, e-mail details, a target address type
' and address details. The three nested objects are created with the instance, so none starts as
' Nothing. Copy rebuilds the object through each nested Copy, and Equals checks the five parts in
' order and stops at the first difference. SetDefault restores the Scan group and has the nested
' objects reset themselves, leaving the target address type as it is.
Namespace Address.Parameter
    ''' <summary>
    ''' Send Configurationè¨­å®š
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="SendConfiguration")> _
    Public Class CSendConfiguration
        ''' <summary>
        ''' é€ä¿¡ã‚°ãƒ«ãƒ¼ãƒ—_Scan
        ''' </summary>
        Public Const SendGroup_Scan As String = "Scan"
        ''' <summary>
        ''' é€ä¿¡ã‚°ãƒ«ãƒ¼ãƒ—_Fax
        ''' </summary>
        Public Const SendGroup_Fax As String = "Fax"
        ''' <summary>
        ''' é€ä¿¡ã‚°ãƒ«ãƒ¼ãƒ—_é–¢ä¿‚ãªã—
        ''' </summary>
        Public Const SendGroup_DoNotCare As String = "DoNotCare"
        ''' <summary>
        ''' é€ä¿¡ã‚°ãƒ«ãƒ¼ãƒ—_Send
        ''' </summary>
        Public Const SendGroup_Send As String = "Send"

#Region "Private variables"
        ''' <summary>
        ''' Starts as Scan, the same value SetDefault restores; the setter accepts any text, not
        ''' only the four public constants.
        ''' </summary>
        Private mySendGroup As String = SendGroup_Scan
        Private myNotificationMode As New CNotificationMode
        Private myEmailInfo As New CEmailInfo
        ''' <summary>
        ''' Starts as Single; SetDefault leaves it alone, so only the setter or deserialisation
        ''' changes it.
        ''' </summary>
        Private myTargetAddressType As String = "Single" 'Single /Multi ...[DataObject4.1:2009/03/06]
        Private myAddressInfo As New CAddressInfo 'DataObject4.1:2009/03/06
#End Region

#Region "IntelliSense Properties"
        ''' <summary>
        ''' é€ä¿¡ã‚°ãƒ«ãƒ¼ãƒ—
        ''' </summary>
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal value As String)
                mySendGroup = value
            End Set
        End Property

        ''' <summary>
        ''' Notification Mode
        ''' </summary>
        Public Property NotificationMode() As CNotificationMode
            Get
                Return myNotificationMode
            End Get
            Set(ByVal value As CNotificationMode)
                ' The setters for the nested objects keep the caller's instance rather than a
                ' copy, so later changes made through that reference appear here too.
                myNotificationMode = value
            End Set
        End Property

        ''' <summary>
        ''' Email Info
        ''' </summary>
        Public Property EmailInfo() As CEmailInfo
            Get
                Return myEmailInfo
            End Get
            Set(ByVal value As CEmailInfo)
                myEmailInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Target Address Type
        ''' </summary>
        Public Property TargetAddressType() As String
            Get
                Return myTargetAddressType
            End Get
            Set(ByVal value As String)
                myTargetAddressType = value
            End Set
        End Property


        ''' <summary>
        ''' Address Info
        ''' </summary>
        Public Property AddressInfo() As CAddressInfo
            Get
                Return myAddressInfo
            End Get
            Set(ByVal value As CAddressInfo)
                myAddressInfo = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' ã‚³ãƒ³ã‚¹ãƒˆãƒ©ã‚¯ã‚¿
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' ã‚³ãƒ”ãƒ¼
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSendConfiguration
            ' Strings are assigned as read, while each nested object is passed through its own
            ' Copy instead of handing over the source's reference.
            Dim SendConfigInfo As New CSendConfiguration
            With SendConfigInfo
                .SendGroup = Me.SendGroup
                .NotificationMode = Me.NotificationMode.Copy
                .EmailInfo = Me.EmailInfo.Copy
                .TargetAddressType = Me.TargetAddressType 'DataObject4.1
                .AddressInfo = Me.AddressInfo.Copy 'DataObject4.1
            End With
            Return SendConfigInfo
        End Function

        ''' <summary>
        ''' Is Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSendConfiguration) As Boolean
            ' objInfo must not be Nothing, because its members are read directly inside the With
            ' block.
            With objInfo
                ' The group text is compared with String.Equals, ordinal and case-sensitive, so
                ' Scan and scan differ.
                If Me.SendGroup.Equals(.SendGroup) = False Then Return False
                ' Nested parts are compared by their own Equals, in declaration order; the first
                ' False ends the method.
                If Me.NotificationMode.Equals(.NotificationMode) = False Then Return False
                If Me.EmailInfo.Equals(.EmailInfo) = False Then Return False
                ' Compared as raw text, so Single against Multi, or a difference only in case,
                ' makes the two unequal.
                If Me.TargetAddressType.Equals(.TargetAddressType) = False Then Return False 'DataObject4.1
                If Me.AddressInfo.Equals(.AddressInfo) = False Then Return False 'DataObject4.1
            End With

            Return True
        End Function

        ''' <summary>
        ''' ãƒ‡ãƒ•ã‚©ãƒ«ãƒˆå€¤ã‚’è¨­å®šã™ã‚‹(DataObject4.0用)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets in place: the nested objects are not replaced, so any outside reference to
            ' them sees the reset.
            mySendGroup = SendGroup_Scan
            myNotificationMode.SetDefault()
            myEmailInfo.SetDefault()
            'myTargetAddressType Noneæœªè¨­å®šã®å ´åˆã§ã‚‚èµ·å‹•æ™‚è‡ªå‹•è¨­å®šã•ã‚Œã‚‹ã®ã§è§¦ã‚‰ãªã„ãƒªãƒ¼ãƒ‰ã‚ªãƒ³ãƒªãƒ¼[DataObject4.1]
            myAddressInfo.SetDefault()
        End Sub

#Region "IntelliSense Properties 2"

#End Region

    End Class
End Namespace
