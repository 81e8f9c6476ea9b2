' Panel settings kept as one mutable data object: string switches and codes next to nested setting
' objects for auto reset, next-job reset, initial mode, enlarged, scan and fax displays and the
' application key. Copy builds a fresh CPanel and fills it member by member, taking nested objects
' through their own Copy. Equals checks the same seventeen members in the same order and stops at
' the first difference. A property added later has to be added to both methods, or clones lose it
' and comparisons ignore it. Every member starts non-null, and both methods rely on that.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ' ******** Add Start 2014/7/15 V3 devlop *** CL3
    Public Class CPanel
        ''REV MR-1702 
        ''1702A:Settings can be changed that after how long time passed from last operation, the function of a touch panel is discontinued or the finishing touch key is pressed. 
        ''1702B:If many copy programs are registered. Setting whether to delete a memorized number can be changed.
        ''1702C:0-2400 minutes can be set.
        Private mySystemAutoReset As New CSystemAutoReset
        ''' <summary>
        ''' Nested settings are created here, at construction, so Copy and Equals can call straight
        ''' into them; assigning Nothing through a setter makes both of those throw.
        ''' </summary>
        Private myAutoReset As New CAutoReset

        ''REV MR-1709
        Public Const Unit_Metric As String = "Metric"
        ''' <summary>
        ''' Unit_Metric, Unit_Inch and Unit_InchFraction name the values Unit is meant to hold, but
        ''' the Unit setter takes any string and the field starts empty, not at one of these.
        ''' </summary>
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"

        ''' <summary>
        ''' Plain string settings start empty; Equals compares them as exact strings, so an empty
        ''' value and "Off" count as different.
        ''' </summary>
        Private myAdfReset As String = ""
        ''REV MR-1707
        Private myNextJobReset As New CNextJobReset
        Private myAutoClearByUser As String = ""
        ''' <summary>
        ''' Starts at "Off" through the COMMON_OFF constant declared just below; constants are fixed
        ''' at compile time, so the order of declarations does not matter here.
        ''' </summary>
        Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF
        ''' <summary>
        ''' Stored spellings for the on/off string settings that start at "Off" (this one,
        ''' LanguageDisplay and DisplayJamCode); comparisons in Equals are case-sensitive, so "on"
        ''' would not match "On".
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Private myEnlargedDisplay As New CEnlargedDisplay
        Private myInitialMode As New CInitialMode
        ''REV MR-1705 
        Private myScanDisplay As New CScanDisplay
        ''REV MR-1706
        Private myFaxDisplay As New CFaxDisplay

        ''' <summary>
        ''' JobDisplay, CopyDisplay, Language and Unit have no default beyond the empty string, and
        ''' nothing in this class checks what is stored in them.
        ''' </summary>
        Private myJobDisplay As String = ""
        ''REV MR-1704
        Private myCopyDisplay As String = ""
        ''REV MR-1710
        Private myLanguage As String = ""
        ''REV MR-1711
        Private myLanguageDisplay As String = COMMON_OFF
        ''REV MR-1709
        Private myUnit As String = ""
        ' ********* Add Start 2013/1/17 V2 device *** CL3
        ''REV MR-0003
        Private myDisplayJamCode As String = COMMON_OFF
        ' ********* Add End 2013/1/17 V2 device *** CL3

        ''REV MR-1703
        Private myApplicationKey As New CApplicationKey

        ''REV MR-1702 
        Public Property SystemAutoReset() As CSystemAutoReset
            Get
                Return Me.mySystemAutoReset
            End Get
            Set(ByVal propvalue As CSystemAutoReset)
                ' Setters store the reference passed in; the caller and this panel then share the
                ' same object until Copy is used to make a separate one.
                Me.mySystemAutoReset = propvalue
            End Set
        End Property

        ''REV MR-1702A
        Public Property AutoReset() As CAutoReset
            Get
                Return Me.myAutoReset
            End Get
            Set(ByVal propvalue As CAutoReset)
                Me.myAutoReset = propvalue
            End Set
        End Property

        Public Property AdfReset() As String
            Get
                Return Me.myAdfReset
            End Get
            Set(ByVal propvalue As String)
                Me.myAdfReset = propvalue
            End Set
        End Property

        Public Property NextJobReset() As CNextJobReset
            Get
                Return Me.myNextJobReset
            End Get
            Set(ByVal propvalue As CNextJobReset)
                Me.myNextJobReset = propvalue
            End Set
        End Property
        Public Property AutoClearByUser() As String
            Get
                Return Me.myAutoClearByUser
            End Get
            Set(ByVal propvalue As String)
                Me.myAutoClearByUser = propvalue
            End Set
        End Property
        Public Property NormalAndEnlargeInitialSetting() As String
            Get
                Return Me.myNormalAndEnlargeInitialSetting
            End Get
            Set(ByVal propvalue As String)
                Me.myNormalAndEnlargeInitialSetting = propvalue
            End Set
        End Property

        Public Property InitialMode() As CInitialMode
            Get
                Return Me.myInitialMode
            End Get
            Set(ByVal propvalue As CInitialMode)
                Me.myInitialMode = propvalue
            End Set
        End Property
        ''REV MR-1705 
        Public Property ScanDisplay() As CScanDisplay
            Get
                Return Me.myScanDisplay
            End Get
            Set(ByVal propvalue As CScanDisplay)
                Me.myScanDisplay = propvalue
            End Set
        End Property

        ''REV MR-1706
        Public Property FaxDisplay() As CFaxDisplay
            Get
                Return Me.myFaxDisplay
            End Get
            Set(ByVal propvalue As CFaxDisplay)
                Me.myFaxDisplay = propvalue
            End Set
        End Property

        ''REV MR-1706
        Public Property JobDisplay() As String
            Get
                Return Me.myJobDisplay
            End Get
            Set(ByVal propvalue As String)
                Me.myJobDisplay = propvalue
            End Set
        End Property
        ''REV MR-1704 
        Public Property CopyDisplay() As String
            Get
                Return Me.myCopyDisplay
            End Get
            Set(ByVal propvalue As String)
                Me.myCopyDisplay = propvalue
            End Set
        End Property
        ''REV MR-1710
        Public Property Language() As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal propvalue As String)
                Me.myLanguage = propvalue
            End Set
        End Property

        ''REV MR-1711
        Public Property LanguageDisplay() As String
            Get
                Return Me.myLanguageDisplay
            End Get
            Set(ByVal propvalue As String)
                Me.myLanguageDisplay = propvalue
            End Set
        End Property

        ''REV MR-1709
        Public Property Unit() As String
            Get
                Return Me.myUnit
            End Get
            Set(ByVal propvalue As String)
                Me.myUnit = propvalue
            End Set
        End Property

        Public Property DisplayJamCode() As String
            Get
                Return Me.myDisplayJamCode
            End Get
            Set(ByVal propvalue As String)
                Me.myDisplayJamCode = propvalue
            End Set
        End Property
        Public Property EnlargedDisplay() As CEnlargedDisplay
            Get
                Return Me.myEnlargedDisplay
            End Get
            Set(ByVal propvalue As CEnlargedDisplay)
                Me.myEnlargedDisplay = propvalue
            End Set
        End Property
        ''REV MR-1703
        Public Property ApplicationKey() As CApplicationKey
            Get
                Return Me.myApplicationKey
            End Get
            Set(ByVal propvalue As CApplicationKey)
                Me.myApplicationKey = propvalue
            End Set
        End Property

        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CPanel
            ' The new panel's constructor makes default nested objects, which the assignments
            ' below replace.
            Dim Obj As New CPanel()

            With Obj
                ' ******** Add Start 2014/7/15 V3 devlop *** CL3
                .SystemAutoReset = Me.SystemAutoReset.Copy
                ' Nested objects go through their own Copy so the clone holds different instances
                ' from this panel rather than the same references.
                .AutoReset = Me.AutoReset.Copy
                ' Strings are assigned directly; .NET strings are immutable, so sharing them
                ' between source and clone is harmless.
                .AdfReset = Me.AdfReset
                .NextJobReset = Me.NextJobReset.Copy
                .AutoClearByUser = Me.AutoClearByUser
                .NormalAndEnlargeInitialSetting = Me.NormalAndEnlargeInitialSetting
                ' EnlargedDisplay is copied earlier than its place among the properties; the order
                ' of assignments has no effect since each touches a separate member.
                .EnlargedDisplay = Me.EnlargedDisplay.Copy()
                .InitialMode = Me.InitialMode.Copy
                .ScanDisplay = Me.ScanDisplay.Copy
                .FaxDisplay = Me.FaxDisplay.Copy()
                .JobDisplay = Me.JobDisplay
                .CopyDisplay = Me.CopyDisplay
                .Language = Me.Language
                .LanguageDisplay = Me.LanguageDisplay
                .Unit = Me.Unit

                ' ********* Add Start 2013/1/17 V2 device *** CL3
                .DisplayJamCode = Me.DisplayJamCode
                ' ********* Add End 2013/1/17 V2 device *** CL3

                .ApplicationKey = Me.ApplicationKey.Copy()
                ' ******** Add End 2014/7/15 V3 devlop *** CL3
                ' **********************************************************************************

            End With

            Return Obj

        End Function

        ''' <summary>
        ''' Declared Overloads, not Overrides, so it runs only when the argument is typed as CPanel;
        ''' a call through an Object reference uses Object.Equals instead. objInfo must not be
        ''' Nothing, and every member on both sides must be non-null, or a NullReferenceException is
        ''' raised.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean
            ' REV 2015/07/30 Change judge condition
            With objInfo
                ' ******** Add Start 2014/7/15 V3 devlop *** CL3
                If Not Me.SystemAutoReset.Equals(.SystemAutoReset) Then Return False
                ' Each check returns False at the first mismatch, so later members are not
                ' examined once one differs.
                If Not Me.AutoReset.Equals(.AutoReset) Then Return False
                ' String.Equals here is ordinal and case-sensitive, e.g. "Off" against "off"
                ' returns False and ends the comparison.
                If Not Me.AdfReset.Equals(.AdfReset) Then Return False
                If Not Me.NextJobReset.Equals(.NextJobReset) Then Return False
                If Not Me.AutoClearByUser.Equals(.AutoClearByUser) Then Return False
                If Not Me.NormalAndEnlargeInitialSetting.Equals(.NormalAndEnlargeInitialSetting) Then Return False
                If Not Me.EnlargedDisplay.Equals(.EnlargedDisplay) Then Return False
                If Not Me.InitialMode.Equals(.InitialMode) Then Return False
                If Not Me.ScanDisplay.Equals(.ScanDisplay) Then Return False
                If Not Me.FaxDisplay.Equals(.FaxDisplay) Then Return False
                If Not Me.JobDisplay.Equals(.JobDisplay) Then Return False
                If Not Me.CopyDisplay.Equals(.CopyDisplay) Then Return False
                If Not Me.Language.Equals(.Language) Then Return False
                If Not Me.LanguageDisplay.Equals(.LanguageDisplay) Then Return False
                If Not Me.Unit.Equals(.Unit) Then Return False
                If Not Me.DisplayJamCode.Equals(.DisplayJamCode) Then Return False
                If Not Me.ApplicationKey.Equals(.ApplicationKey) Then Return False
            End With
            ' Reached only after all seventeen members matched.
            Return True
        End Function

        ' ******** Add End 2014/7/15 V3 devlop *** CL3
        '*********************************************************************************************
    End Class
    ' ******** Add End 2014/7/15 V3 devlop *** CL3
End Namespace
