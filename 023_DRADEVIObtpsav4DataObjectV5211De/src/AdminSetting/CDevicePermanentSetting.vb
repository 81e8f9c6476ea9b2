' Holds the permanent part of a device's admin settings as eighteen child settings objects and
' gives the group copy and comparison. Each property wraps a private field created inline, so a
' new instance starts with a default child for every area rather than Nothing. Copy makes a new
' instance and swaps in each child's own Copy result. Equals asks each child's Equals in the same
' order and stops at the first mismatch. Unlike the network settings class, it carries no XML
' attributes and no plain-value members.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent

Namespace AdminSetting
    ''' <summary>
    ''' Has only the implicit parameterless constructor, which runs the field initializers; nothing
    ''' else sets up state.
    ''' </summary>
    Public Class CDevicePermanentSetting

#Region "Instance"

#Region "Property"
        Public Property PrintSetting() As CPrintSetting
            Get
                Return myObject_PrintSetting
            End Get
            Set(ByVal Value As CPrintSetting)
                ' Stores the caller's reference without copying it, so both sides then see the
                ' same CPrintSetting. Assigning Nothing makes Copy and Equals throw at this child.
                myObject_PrintSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Like every field in this class, initialized with New so that Copy and Equals can call
        ''' into it without a Nothing check.
        ''' </summary>
        Private myObject_PrintSetting As New CPrintSetting

        Public Property CopySetting() As CCopySetting
            Get
                Return myObject_CopySetting
            End Get
            Set(ByVal Value As CCopySetting)
                myObject_CopySetting = Value
            End Set
        End Property
        Private myObject_CopySetting As New CCopySetting

        Public Property Scan() As CScan
            Get
                Return myObject_Scan
            End Get
            Set(ByVal Value As CScan)
                myObject_Scan = Value
            End Set
        End Property
        Private myObject_Scan As New CScan

        ''' <summary>
        ''' Fax exposes a CPermanentFax, so Copy and Equals for this child use whatever Copy and
        ''' Equals that class defines.
        ''' </summary>
        Public Property Fax() As CPermanentFax
            Get
                Return myObject_Fax
            End Get
            Set(ByVal Value As CPermanentFax)
                myObject_Fax = Value
            End Set
        End Property
        Private myObject_Fax As New CPermanentFax
#Region "System Setting"
        ''' <summary>
        ''' The System Setting region only groups code in the editor. It changes neither property
        ''' order nor what Copy and Equals cover.
        ''' </summary>
        Public Property SystemPermanentSetting() As CSystemPermanentSetting
            Get
                Return myObject_SystemPermanentSetting
            End Get
            Set(ByVal Value As CSystemPermanentSetting)
                myObject_SystemPermanentSetting = Value
            End Set
        End Property
        Private myObject_SystemPermanentSetting As New CSystemPermanentSetting

        Public Property Power() As CPower
            Get
                Return myObject_Power
            End Get
            Set(ByVal Value As CPower)
                myObject_Power = Value
            End Set
        End Property
        Private myObject_Power As New CPower

        Public Property DateTimeSetting() As CDateTimeSetting
            Get
                Return myObject_DateTimeSetting
            End Get
            Set(ByVal Value As CDateTimeSetting)
                myObject_DateTimeSetting = Value
            End Set
        End Property
        Private myObject_DateTimeSetting As New CDateTimeSetting

        Public Property Alert() As CAlert
            Get
                Return myObject_Alert
            End Get
            Set(ByVal Value As CAlert)
                myObject_Alert = Value
            End Set
        End Property
        Private myObject_Alert As New CAlert

#End Region
        Public Property ImageAdjust() As CPermanentImageAdjust
            Get
                Return myObject_ImageAdjust
            End Get
            Set(ByVal Value As CPermanentImageAdjust)
                myObject_ImageAdjust = Value
            End Set
        End Property
        Private myObject_ImageAdjust As New CPermanentImageAdjust

        Public Property PaperFeedTray() As CPaperFeedTray
            Get
                Return myObject_PaperFeedTray
            End Get
            Set(ByVal Value As CPaperFeedTray)
                myObject_PaperFeedTray = Value
            End Set
        End Property
        Private myObject_PaperFeedTray As New CPaperFeedTray

        Public Property CommonPaperHandling() As CCommonPaperHandling
            Get
                Return myObject_CommonPaperHandling
            End Get
            Set(ByVal Value As CCommonPaperHandling)
                myObject_CommonPaperHandling = Value
            End Set
        End Property
        Private myObject_CommonPaperHandling As New CCommonPaperHandling

        Public Property OperationLevel() As COperationLevel
            Get
                Return myObject_OperationLevel
            End Get
            Set(ByVal Value As COperationLevel)
                myObject_OperationLevel = Value
            End Set
        End Property
        Private myObject_OperationLevel As New COperationLevel

        Public Property ScannerImageArea() As CScannerImageArea
            Get
                Return myObject_ScannerImageArea
            End Get
            Set(ByVal Value As CScannerImageArea)
                myObject_ScannerImageArea = Value
            End Set
        End Property
        Private myObject_ScannerImageArea As New CScannerImageArea

        Public Property Security() As CSecurity
            Get
                Return myObject_Security
            End Get
            Set(ByVal Value As CSecurity)
                myObject_Security = Value
            End Set

        End Property
        ''' <summary>
        ''' Same rule as the other children: the setter shares the given CSecurity reference, and
        ''' the inline New keeps it non-Nothing until a caller assigns Nothing.
        ''' </summary>
        Private myObject_Security As New CSecurity

        Public Property Counter() As CCounter
            Get
                Return myObject_Counter
            End Get
            Set(ByVal Value As CCounter)
                myObject_Counter = Value
            End Set
        End Property
        Private myObject_Counter As New CCounter

        Public Property Admin() As CAdmin
            Get
                Return myObject_Admin
            End Get
            Set(ByVal Value As CAdmin)
                myObject_Admin = Value
            End Set
        End Property
        Private myObject_Admin As New CAdmin

        Public Property WorkingDaySetting() As CWorkingDaySetting
            Get
                Return myObject_WorkingDaySetting
            End Get
            Set(ByVal Value As CWorkingDaySetting)
                myObject_WorkingDaySetting = Value
            End Set
        End Property
        Private myObject_WorkingDaySetting As New CWorkingDaySetting

        Public Property FileListStamp() As CFileListStamp
            Get
                Return myObject_FileListStamp
            End Get
            Set(ByVal value As CFileListStamp)
                myObject_FileListStamp = value
            End Set
        End Property
        ''' <summary>
        ''' This is the last child field. A child added after it must also get a line in Copy and in
        ''' Equals, or Copy leaves the new object's default child in place and Equals ignores it.
        ''' </summary>
        Private myObject_FileListStamp As New CFileListStamp

#End Region


#Region "Copy,Equals"
        ''' <summary>
        ''' 複製
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            ' The new object's inline-created children are discarded as each property below is
            ' replaced with a copy taken from this object.
            Dim objNew As New CDevicePermanentSetting
            With objNew
                ' Each child of this object must be non-Nothing. A Nothing child throws
                ' NullReferenceException at its line, and no copy is returned.
                .PrintSetting = Me.PrintSetting.Copy
                .CopySetting = Me.CopySetting.Copy
                .Scan = Me.Scan.Copy
                .Fax = Me.Fax.Copy
                .SystemPermanentSetting = Me.SystemPermanentSetting.Copy
                .Power = Me.Power.Copy
                .DateTimeSetting = Me.DateTimeSetting.Copy
                .Alert = Me.Alert.Copy
                .ImageAdjust = Me.ImageAdjust.Copy
                .PaperFeedTray = Me.PaperFeedTray.Copy
                .CommonPaperHandling = Me.CommonPaperHandling.Copy
                .OperationLevel = Me.OperationLevel.Copy
                .ScannerImageArea = Me.ScannerImageArea.Copy
                .Security = Me.Security.Copy
                .Counter = Me.Counter.Copy
                .Admin = Me.Admin.Copy
                .WorkingDaySetting = Me.WorkingDaySetting.Copy
                .FileListStamp = Me.FileListStamp.Copy
            End With

            ' Each child of the result came from that child's Copy, so how deep the copy goes is
            ' set by the child classes.
            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' objInfo must not be Nothing, since every check reads a property from it. Children
            ' are compared in declaration order, and the first False ends the method.
            With objInfo
                If Not Me.PrintSetting.Equals(.PrintSetting) Then Return False
                If Not Me.CopySetting.Equals(.CopySetting) Then Return False
                If Not Me.Scan.Equals(.Scan) Then Return False
                If Not Me.Fax.Equals(.Fax) Then Return False
                If Not Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) Then Return False
                If Not Me.Power.Equals(.Power) Then Return False
                If Not Me.DateTimeSetting.Equals(.DateTimeSetting) Then Return False
                If Not Me.Alert.Equals(.Alert) Then Return False
                If Not Me.ImageAdjust.Equals(.ImageAdjust) Then Return False
                If Not Me.PaperFeedTray.Equals(.PaperFeedTray) Then Return False
                ' For example, if two settings differ only in CommonPaperHandling, the ten checks
                ' above pass, this one returns False, and the seven after it do not run.
                If Not Me.CommonPaperHandling.Equals(.CommonPaperHandling) Then Return False
                If Not Me.OperationLevel.Equals(.OperationLevel) Then Return False
                If Not Me.ScannerImageArea.Equals(.ScannerImageArea) Then Return False
                If Not Me.Security.Equals(.Security) Then Return False
                If Not Me.Counter.Equals(.Counter) Then Return False
                If Not Me.Admin.Equals(.Admin) Then Return False
                If Not Me.WorkingDaySetting.Equals(.WorkingDaySetting) Then Return False
                If Not Me.FileListStamp.Equals(.FileListStamp) Then Return False
            End With
            ' Reached only when all 18 child comparisons pass. With no plain-value members,
            ' equality rests entirely on the children's Equals.
            Return True
        End Function
#End Region

#End Region

    End Class
End Namespace
