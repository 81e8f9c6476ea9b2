' Gathers the device-wide permanent admin settings into one serializable tree. Authentication,
' display, language and character-set strings sit beside nested objects for authentication,
' restrictions, reset, logging, and the per-function groups for copy, system, command, UI, fax,
' Ifax, image adjustment and network fax. Every nested member is created with the instance, so a
' new or partly deserialized object can be copied and compared without null checks on those
' members. Copy walks the tree by calling each child's Copy, and Equals walks it by calling each
' child's Equals. The sibling classes CPermanentCopy, CPermanentFax, CPermanentIfax,
' CPermanentImageAdjust and CPermanentNetworkFax take part in both through their members here.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
'CopyしたClassが、他のNamespaceを参照してしまうため、名前変更をする。

    <Xml.Serialization.XmlType(TypeName:="Device")> _
    Public Class CPermanentDevice


        ''' <summary>
        ''' Like the other strings without an initializer, this starts as Nothing. Equals calls
        ''' UserAuthentication.Equals on it, so this instance needs a value before comparing.
        ''' </summary>
        Private myUserAuthentication As String
        Public Property UserAuthentication() As String
            Get
                Return myUserAuthentication
            End Get
            Set(ByVal value As String)
                myUserAuthentication = value
            End Set
        End Property

        Private myAccountTrack As String
        Public Property AccountTrack() As String
            Get
                Return myAccountTrack
            End Get
            Set(ByVal value As String)
                myAccountTrack = value
            End Set
        End Property

        ''' <summary>
        ''' An Integer, so it defaults to 0 and Equals compares it by value.
        ''' </summary>
        Private myPowerOnAuthentication As Integer
        Public Property PowerOnAuthentication() As Integer
            Get
                Return myPowerOnAuthentication
            End Get
            Set(ByVal value As Integer)
                myPowerOnAuthentication = value
            End Set
        End Property

        Private myForceWithAuthentication As String
        Public Property ForceWithAuthentication() As String
            Get
                Return myForceWithAuthentication
            End Get
            Set(ByVal value As String)
                myForceWithAuthentication = value
            End Set
        End Property

        Private myInitialDisplay As String
        Public Property InitialDisplay() As String
            Get
                Return myInitialDisplay
            End Get
            Set(ByVal value As String)
                myInitialDisplay = value
            End Set
        End Property
        ''' <summary>
        ''' don't set the item is empty
        ''' </summary>
        ''' <remarks></remarks>
        Private myDisplayPcIfaxBox As String
        Public Property DisplayPcIfaxBox() As String
            Get
                Return myDisplayPcIfaxBox
            End Get
            Set(ByVal value As String)
                myDisplayPcIfaxBox = value
            End Set
        End Property
        ''' <summary>
        ''' Like DisplayPcIfaxBox, Equals skips this member when both sides are empty or Nothing.
        ''' </summary>
        Private myDisplayPcFaxBox As String
        Public Property DisplayPcFaxBox() As String
            Get
                Return myDisplayPcFaxBox
            End Get
            Set(ByVal value As String)
                myDisplayPcFaxBox = value
            End Set
        End Property

        ''' <summary>
        ''' Authentication, FunctionRestriction and AutoReset are nested parameter objects created
        ''' here, so Copy and Equals can call them directly even on a newly built instance.
        ''' </summary>
        Private myAuthentication As New CAuthentication
        Public Property Authentication() As CAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal value As CAuthentication)
                myAuthentication = value
            End Set
        End Property

        Private myFunctionRestriction As New CFunctionRestriction
        Public Property FunctionRestriction() As CFunctionRestriction
            Get
                Return myFunctionRestriction
            End Get
            Set(ByVal value As CFunctionRestriction)
                myFunctionRestriction = value
            End Set
        End Property

        Private myAutoReset As New CAutoReset
        Public Property AutoReset() As CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal value As CAutoReset)
                myAutoReset = value
            End Set
        End Property

        Private myAutoLanguageSelect As String
        Public Property AutoLanguageSelect() As String
            Get
                Return myAutoLanguageSelect
            End Get
            Set(ByVal value As String)
                myAutoLanguageSelect = value
            End Set
        End Property

        Private myLanguageSelect As String
        Public Property LanguageSelect() As String
            Get
                Return myLanguageSelect
            End Get
            Set(ByVal value As String)
                myLanguageSelect = value
            End Set
        End Property

        ''' <summary>
        ''' AlternativeCharacterSet is the third string that Equals skips when both sides are empty.
        ''' </summary>
        Private myAlternativeCharacterSet As String
        Public Property AlternativeCharacterSet() As String
            Get
                Return myAlternativeCharacterSet
            End Get
            Set(ByVal value As String)
                myAlternativeCharacterSet = value
            End Set
        End Property

        ''' <summary>
        ''' WarmUp is created here like the other nested objects, so it keeps a default instance
        ''' when no setter or element in the deserialized document assigns it. Copy and Equals
        ''' call into it.
        ''' </summary>
        Private myWarmUp As New CWarmUp
        Public Property WarmUp() As CWarmUp
            Get
                Return myWarmUp
            End Get
            Set(ByVal value As CWarmUp)
                myWarmUp = value
            End Set
        End Property


        ''' <summary>
        ''' The three logging groups are separate objects, and each one is copied and compared on
        ''' its own.
        ''' </summary>
        Private myLogDestination As New CLogDestination
        Public Property LogDestination() As CLogDestination
            Get
                Return myLogDestination
            End Get
            Set(ByVal value As CLogDestination)
                myLogDestination = value
            End Set
        End Property

        Private myLogTarget As New CLogTarget
        Public Property LogTarget() As CLogTarget
            Get
                Return myLogTarget
            End Get
            Set(ByVal value As CLogTarget)
                myLogTarget = value
            End Set
        End Property

        Private myLogExport As New CLogExport
        Public Property LogExport() As CLogExport
            Get
                Return myLogExport
            End Get
            Set(ByVal value As CLogExport)
                myLogExport = value
            End Set
        End Property

        Private myDesignatedDeviceLinkage As New CDesignateDeviceLinkage
        Public Property DesignatedDeviceLinkage() As CDesignateDeviceLinkage
            Get
                Return myDesignatedDeviceLinkage
            End Get
            Set(ByVal value As CDesignateDeviceLinkage)
                myDesignatedDeviceLinkage = value
            End Set
        End Property

        ''' <summary>
        ''' The backing field is myCopy, but the property, and so the XML element name, is CopyAE.
        ''' The CPermanentCopy type also carries the XmlType name CopyAE.
        ''' </summary>
        Private myCopy As New CPermanentCopy
        Public Property CopyAE() As CPermanentCopy
            Get
                Return myCopy
            End Get
            Set(ByVal value As CPermanentCopy)
                myCopy = value
            End Set
        End Property
        ''' <summary>
        ''' No XmlElement attribute renames this property, so its element is written as SystemInfo.
        ''' </summary>
        Private mySystem As New CPermanentSystem
        Public Property SystemInfo() As CPermanentSystem
            Get
                Return mySystem
            End Get
            Set(ByVal value As CPermanentSystem)
                mySystem = value
            End Set
        End Property

        Private myCommand As New CPermanentCommand
        Public Property Command() As CPermanentCommand
            Get
                Return myCommand
            End Get
            Set(ByVal value As CPermanentCommand)
                myCommand = value
            End Set
        End Property

        Private myUiCustomize As New CUiCustomize
        Public Property UiCustomize() As CUiCustomize
            Get
                Return myUiCustomize
            End Get
            Set(ByVal value As CUiCustomize)
                myUiCustomize = value
            End Set
        End Property

        Private myFax As New CPermanentFax
        Public Property Fax() As CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal value As CPermanentFax)
                myFax = value
            End Set
        End Property


        Private myIfax As New CPermanentIfax
        Public Property Ifax() As CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal value As CPermanentIfax)
                myIfax = value
            End Set
        End Property

        Private myImageAdjust As New CPermanentImageAdjust
        Public Property ImageAdjust() As CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal value As CPermanentImageAdjust)
                myImageAdjust = value
            End Set
        End Property

        Private myNetworkFax As New CPermanentNetworkFax
        Public Property NetworkFax() As CPermanentNetworkFax
            Get
                Return myNetworkFax
            End Get
            Set(ByVal value As CPermanentNetworkFax)
                myNetworkFax = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same copy rule as the other settings classes: strings are assigned directly
        ''' and every nested object goes through its own Copy.
        ''' </summary>
        Public Function Copy() As CPermanentDevice
            ' The new instance already holds default nested objects from its field initializers.
            ' Each assignment below replaces one of them with the copy taken from this instance.
            Dim retCopy As New CPermanentDevice
            With retCopy
                .UserAuthentication = UserAuthentication
                .AccountTrack = AccountTrack
                .PowerOnAuthentication = PowerOnAuthentication
                .ForceWithAuthentication = ForceWithAuthentication

                .InitialDisplay = InitialDisplay
                ' The empty-tolerant strings are copied as they are, so Nothing stays Nothing in
                ' the copy rather than becoming "".
                .DisplayPcIfaxBox = DisplayPcIfaxBox
                .DisplayPcFaxBox = DisplayPcFaxBox

                .Authentication = Authentication.Copy

                .FunctionRestriction = FunctionRestriction.Copy

                .AutoReset = AutoReset.Copy

                .AutoLanguageSelect = AutoLanguageSelect
                .LanguageSelect = LanguageSelect
                .AlternativeCharacterSet = AlternativeCharacterSet

                .WarmUp = WarmUp.Copy

                .LogDestination = LogDestination.Copy
                .LogTarget = LogTarget.Copy
                .LogExport = LogExport.Copy

                .DesignatedDeviceLinkage = DesignatedDeviceLinkage.Copy
                ' CopyAE.Copy runs CPermanentCopy.Copy, which in turn calls Copy on that class's
                ' own nested groups, so one call handles the whole copy branch.
                .CopyAE = CopyAE.Copy
                .SystemInfo = SystemInfo.Copy

                .Command = Command.Copy
                .UiCustomize = UiCustomize.Copy
                .Fax = Fax.Copy
                .Ifax = Ifax.Copy
                .ImageAdjust = ImageAdjust.Copy
                .NetworkFax = NetworkFax.Copy

            End With
            Return retCopy
        End Function

        ''' <summary>
        ''' A typed overload beside Object.Equals. It compares members in field order and returns
        ''' False at the first difference. DisplayPcIfaxBox, DisplayPcFaxBox and
        ''' AlternativeCharacterSet are compared only when at least one side is non-empty. Every
        ''' other string is compared directly, so objInfo must not be Nothing and those strings on
        ''' this instance need values.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentDevice) As Boolean
            With objInfo
                If Not UserAuthentication.Equals(.UserAuthentication) Then Return False
                If Not AccountTrack.Equals(.AccountTrack) Then Return False
                ' Integer comparison, so 0 equals 0 even when neither side was ever set.
                If Not PowerOnAuthentication.Equals(.PowerOnAuthentication) Then Return False
                If Not ForceWithAuthentication.Equals(.ForceWithAuthentication) Then Return False

                If Not InitialDisplay.Equals(.InitialDisplay) Then Return False

                ' VB's <> treats Nothing as equal to "", so the check is skipped when both sides
                ' are unset in either form. Example: this side "" and the other side Nothing skips
                ' the block and continues, whereas a plain String.Equals would report "" and
                ' Nothing as different. This side "On" and the other side "" enters the block and
                ' returns False.
                If myDisplayPcIfaxBox <> "" OrElse .myDisplayPcIfaxBox <> "" Then
                    If Not DisplayPcIfaxBox.Equals(.DisplayPcIfaxBox) Then Return False
                End If
                If myDisplayPcFaxBox <> "" OrElse .myDisplayPcFaxBox <> "" Then
                    If Not DisplayPcFaxBox.Equals(.DisplayPcFaxBox) Then Return False
                End If

                If Not Authentication.Equals(.Authentication) Then Return False
                If Not FunctionRestriction.Equals(.FunctionRestriction) Then Return False
                If Not AutoReset.Equals(.AutoReset) Then Return False

                If Not AutoLanguageSelect.Equals(.AutoLanguageSelect) Then Return False
                If Not LanguageSelect.Equals(.LanguageSelect) Then Return False
                ' This check uses Me and the property rather than the field, but it keeps the same
                ' rule: both sides empty or Nothing count as equal.
                If Me.AlternativeCharacterSet <> "" OrElse .AlternativeCharacterSet <> "" Then
                    If Not AlternativeCharacterSet.Equals(.AlternativeCharacterSet) Then Return False
                End If

                ' WarmUp has a default instance, like the other nested settings.
                If Not WarmUp.Equals(.WarmUp) Then Return False

                If Not LogDestination.Equals(.LogDestination) Then Return False
                If Not LogTarget.Equals(.LogTarget) Then Return False
                If Not LogExport.Equals(.LogExport) Then Return False
                If Not DesignatedDeviceLinkage.Equals(.DesignatedDeviceLinkage) Then Return False
                ' Delegates to CPermanentCopy.Equals, which compares all eighteen copy members and
                ' stops at the first mismatch.
                If Not CopyAE.Equals(.CopyAE) Then Return False
                If Not SystemInfo.Equals(.SystemInfo) Then Return False

                If Not Command.Equals(.Command) Then Return False
                If Not UiCustomize.Equals(.UiCustomize) Then Return False
                ' CPermanentFax.Equals compares the nested fax groups and the three On/Off
                ' strings. Reading IsFaxSendCircuitSetting beforehand can turn an empty circuit
                ' value into "Off" and so change this result.
                If Not Fax.Equals(.Fax) Then Return False
                ' CPermanentIfax.Equals compares eight members, all of which start with
                ' non-Nothing defaults.
                If Not Ifax.Equals(.Ifax) Then Return False
                If Not ImageAdjust.Equals(.ImageAdjust) Then Return False
                If Not NetworkFax.Equals(.NetworkFax) Then Return False

            End With
            Return True
        End Function

    End Class

End Namespace
