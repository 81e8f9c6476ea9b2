' Holds the permanent administrator settings of a device as plain objects that XmlSerializer can
' read and write, one class per settings group: paper handling, copy, counter, date and time,
' operation locks, panel and feed trays. Every class follows the same pattern: string fields start
' as "", nested settings objects and collections are created with the instance, and public
' read/write properties expose them. Copy builds a fresh instance, passes strings across and calls
' Copy on each nested object. Equals walks the same fields in declaration order and returns False
' at the first mismatch. Copy and Equals dereference every field without a null check, so the
' non-Nothing defaults are what keeps them working.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' The XmlType attribute puts this type in the given XML namespace. XmlSerializer builds it
    ''' through the implicit parameterless constructor, so any element missing from the XML keeps
    ''' the field default.
    ''' </summary>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent")> _
      Public Class CCommonPaperHandling

        ''' <summary>
        ''' Nested settings are created eagerly so that Copy and Equals can call into them directly.
        ''' A freshly constructed or partly deserialized instance never has Nothing here unless a
        ''' caller assigns it.
        ''' </summary>
        Private myAutoTraySelect As New CAutoTraySelect
        ''' <summary>
        ''' An empty string rather than Nothing lets Equals call String.Equals on the field without
        ''' a null reference.
        ''' </summary>
        Private myTrayUnmatch As String = ""
        Private myListPrintTray As String = ""
        Private myReceivePrint As New CReceivePrint
        Private myJobOffset As String = ""
        Private myControlPrintJobWhenCopying As String = ""
        Private myOutputTrayPriority As New COutputTrayPriority
        Private myFinisherWaring As String = ""
        Private myPrintBlankPage As String = ""
        Private myBinSetting As New CBinSetting

        ''' <summary>
        ''' XmlSerializer uses public property names as element names by default. Renaming any
        ''' property here, including oddly spelled ones such as FinisherWaring, changes the
        ''' serialized form and stops older XML from mapping back.
        ''' </summary>
        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                Return myAutoTraySelect
            End Get
            Set(ByVal value As CAutoTraySelect)
                ' The setter stores whatever it is given, including Nothing. A Nothing stored here
                ' makes a later Copy or Equals throw NullReferenceException when it reaches this
                ' member.
                myAutoTraySelect = value
            End Set
        End Property

        Public Property TrayUnmatch() As String
            Get
                Return myTrayUnmatch
            End Get
            Set(ByVal value As String)
                myTrayUnmatch = value
            End Set
        End Property

        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(ByVal value As String)
                myListPrintTray = value
            End Set
        End Property

        Public Property ReceivePrint() As CReceivePrint
            Get
                Return myReceivePrint
            End Get
            Set(ByVal value As CReceivePrint)
                myReceivePrint = value
            End Set
        End Property

        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal value As String)
                myJobOffset = value
            End Set
        End Property

        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal value As String)
                myControlPrintJobWhenCopying = value
            End Set
        End Property

        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal value As COutputTrayPriority)
                myOutputTrayPriority = value
            End Set
        End Property

        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal value As String)
                myFinisherWaring = value
            End Set
        End Property

        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal value As String)
                myPrintBlankPage = value
            End Set
        End Property

        Public Property BinSetting() As CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(ByVal value As CBinSetting)
                myBinSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Produces an independent instance. String fields can share references because .NET
        ''' strings are immutable. Each nested settings object is duplicated through its own Copy,
        ''' so editing the result's AutoTraySelect, ReceivePrint, OutputTrayPriority or BinSetting
        ''' does not touch this instance, as far as those Copy methods duplicate.
        ''' </summary>
        Public Function Copy() As CCommonPaperHandling
            Dim newInstance As New CCommonPaperHandling

            With newInstance
                ' The nested objects the constructor made for newInstance are replaced here by
                ' copies of this instance's objects, not filled in.
                .AutoTraySelect = Me.AutoTraySelect.Copy
                .TrayUnmatch = Me.TrayUnmatch
                .ListPrintTray = Me.ListPrintTray
                .ReceivePrint = Me.ReceivePrint.Copy
                .JobOffset = Me.JobOffset
                .ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
                .OutputTrayPriority = Me.OutputTrayPriority.Copy
                .FinisherWaring = Me.FinisherWaring
                .PrintBlankPage = Me.PrintBlankPage
                .BinSetting = Me.BinSetting.Copy
            End With

            ' Assigning to the function name sets the return value, the same as Return
            ' newInstance.
            Copy = newInstance
        End Function

        ''' <summary>
        ''' This overload takes the concrete type and does not override Object.Equals(Object). Code
        ''' holding the instance as Object, and hash-based collections, will not use this
        ''' comparison. Passing Nothing throws NullReferenceException on the first member access.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            With objInfo
                ' Nested objects decide equality through their own Equals, so the result for
                ' AutoTraySelect depends on how that type compares itself.
                If Not Me.AutoTraySelect.Equals(.AutoTraySelect) Then Return False
                ' String.Equals is ordinal and case-sensitive. For example, "On" and "on" differ,
                ' and "" does not equal Nothing on the other side.
                If Not Me.TrayUnmatch.Equals(.TrayUnmatch) Then Return False
                If Not Me.ListPrintTray.Equals(.ListPrintTray) Then Return False
                If Not Me.ReceivePrint.Equals(.ReceivePrint) Then Return False
                If Not Me.JobOffset.Equals(.JobOffset) Then Return False
                If Not Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) Then Return False
                If Not Me.OutputTrayPriority.Equals(.OutputTrayPriority) Then Return False
                If Not Me.FinisherWaring.Equals(.FinisherWaring) Then Return False
                If Not Me.PrintBlankPage.Equals(.PrintBlankPage) Then Return False
                If Not Me.BinSetting.Equals(.BinSetting) Then Return False
            End With

            ' Reached only when all ten members matched. Each earlier check returns False at the
            ' first difference.
            Equals = True
        End Function

    End Class

    ''' <summary>
    ''' Copy-function settings. All members are strings except AmsSelect, so Copy and Equals are
    ''' mostly direct string handling.
    ''' </summary>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CCopySetting
        ''' <summary>
        ''' Each of the twelve string settings starts as "". A round trip through XML or Copy keeps
        ''' "" distinct from Nothing.
        ''' </summary>
        Private myAutoSort As String = ""
        Private myMagnification As String = ""
        Private myA6WithPaostCard As String = ""
        Private mySmallSizeCopy As String = ""
        Private myAutoBooklet As String = ""
        Private myInterSheetTray As String = ""
        Private myPriorityBrankSheetTray As String = ""
        ''' <summary>
        ''' The only nested object in this class. It must stay non-Nothing for Copy and Equals to
        ''' work.
        ''' </summary>
        Private myAmsSelect As New CAmsSelect
        Private myForceTraySelect As String = ""
        Private myReversePaper As String = ""
        Private myPlatenCopyDirection As String = ""
        Private myValidDigitShiftValue As String = ""
        Private myThreeFoldingSide As String = ""

        Public Property AutoSort() As String
            Get
                Return myAutoSort
            End Get
            Set(ByVal Value As String)
                myAutoSort = Value
            End Set
        End Property

        Public Property Magnification() As String
            Get
                Return myMagnification
            End Get
            Set(ByVal Value As String)
                myMagnification = Value
            End Set
        End Property

        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(ByVal Value As String)
                myA6WithPaostCard = Value
            End Set
        End Property

        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(ByVal Value As String)
                mySmallSizeCopy = Value
            End Set
        End Property

        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal Value As String)
                myAutoBooklet = Value
            End Set
        End Property

        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal Value As String)
                myInterSheetTray = Value
            End Set
        End Property

        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal Value As String)
                myPriorityBrankSheetTray = Value
            End Set
        End Property

        Public Property AmsSelect() As CAmsSelect
            Get
                Return myAmsSelect
            End Get
            Set(ByVal Value As CAmsSelect)
                myAmsSelect = Value
            End Set
        End Property

        ''' <summary>
        ''' Like the other string settings, any text is accepted. Nothing here checks the value
        ''' against a fixed set.
        ''' </summary>
        Public Property ForceTraySelect() As String
            Get
                Return myForceTraySelect
            End Get
            Set(ByVal Value As String)
                myForceTraySelect = Value
            End Set
        End Property

        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal Value As String)
                myReversePaper = Value
            End Set
        End Property

        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(ByVal Value As String)
                myPlatenCopyDirection = Value
            End Set
        End Property

        Public Property ValidDigitShiftValue() As String
            Get
                Return myValidDigitShiftValue
            End Get
            Set(ByVal Value As String)
                myValidDigitShiftValue = Value
            End Set
        End Property

        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(ByVal Value As String)
                myThreeFoldingSide = Value
            End Set
        End Property

        ''' <summary>
        ''' Only AmsSelect needs its own Copy call. The other twelve members are strings that can be
        ''' shared safely.
        ''' </summary>
        Public Function Copy() As CCopySetting
            Dim newInstance As New CCopySetting

            With newInstance
                .AutoSort = Me.AutoSort
                .Magnification = Me.Magnification
                .A6WithPaostCard = Me.A6WithPaostCard
                .SmallSizeCopy = Me.SmallSizeCopy
                .AutoBooklet = Me.AutoBooklet
                .InterSheetTray = Me.InterSheetTray
                .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
                ' Copying AmsSelect keeps the new instance's selection settings separate from this
                ' one's.
                .AmsSelect = Me.AmsSelect.Copy
                .ForceTraySelect = Me.ForceTraySelect
                .ReversePaper = Me.ReversePaper
                .PlatenCopyDirection = Me.PlatenCopyDirection
                .ValidDigitShiftValue = Me.ValidDigitShiftValue
                .ThreeFoldingSide = Me.ThreeFoldingSide
            End With

            Copy = newInstance
        End Function

        ''' <summary>
        ''' Compares all thirteen members in declaration order. A mismatch in AutoSort returns
        ''' before any later field, including AmsSelect, is read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopySetting) As Boolean
            With objInfo
                If Not Me.AutoSort.Equals(.AutoSort) Then Return False
                If Not Me.Magnification.Equals(.Magnification) Then Return False
                If Not Me.A6WithPaostCard.Equals(.A6WithPaostCard) Then Return False
                If Not Me.SmallSizeCopy.Equals(.SmallSizeCopy) Then Return False
                If Not Me.AutoBooklet.Equals(.AutoBooklet) Then Return False
                If Not Me.InterSheetTray.Equals(.InterSheetTray) Then Return False
                If Not Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) Then Return False
                If Not Me.AmsSelect.Equals(.AmsSelect) Then Return False
                If Not Me.ForceTraySelect.Equals(.ForceTraySelect) Then Return False
                If Not Me.ReversePaper.Equals(.ReversePaper) Then Return False
                If Not Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) Then Return False
                If Not Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) Then Return False
                ' ThreeFoldingSide is compared last, so it only decides the result when every
                ' earlier member matched.
                If Not Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) Then Return False
            End With

            Equals = True
        End Function

    End Class

    ''' <summary>
    ''' Counter settings wrap a single collection of size counter entries. Copy and Equals leave the
    ''' element-by-element work entirely to that collection.
    ''' </summary>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CCounter
        ''' <summary>
        ''' Created with the instance so an empty collection, rather than Nothing, is serialized and
        ''' copied when no entries exist.
        ''' </summary>
        Private mySizeCounterSettingList As New CSizeCounterSettingCollection

        Public Property SizeCounterSettingList() As CSizeCounterSettingCollection
            Get
                Return mySizeCounterSettingList
            End Get
            Set(ByVal value As CSizeCounterSettingCollection)
                mySizeCounterSettingList = value
            End Set
        End Property

        Public Function Copy() As CCounter
            Dim newInstance As New CCounter

            With newInstance
                ' The collection's own Copy produces the duplicate. Whether its entries are also
                ' duplicated is up to that collection.
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy
            End With

            Copy = newInstance
        End Function

        Public Function Equals(ByVal objInfo As CCounter) As Boolean
            With objInfo
                ' Equality here is exactly the collection's Equals. If that compares references,
                ' two separately built but identical lists would count as different.
                If Not Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) Then Return False
            End With

            Equals = True
        End Function

    End Class

    ''' <summary>
    ''' Date and time settings made of a shared common time structure plus summer time rules. Update
    ''' is the only member here that changes values inside an existing nested object instead of
    ''' replacing it.
    ''' </summary>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CDateTimeSetting
        ''' <summary>
        ''' The type is written with its full namespace path because it lives in the Common data
        ''' object namespace, not under the imported Permanent ones.
        ''' </summary>
        Private myComDateTime As New DRADEVIO.bt.psa.v2.DataObject.Device.Common.CCommonTime
        Private mySummerTime As New CSummerTime

        Public Property ComDateTime() As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CCommonTime
            Get
                Return myComDateTime
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CCommonTime)
                myComDateTime = Value
            End Set
        End Property

        Public Property SummerTime() As CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(ByVal Value As CSummerTime)
                mySummerTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Both nested parts go through their own Copy, so updating the copy's time with Update
        ''' leaves this instance's ComDateTime unchanged.
        ''' </summary>
        Public Function Copy() As CDateTimeSetting
            Dim newInstance As New CDateTimeSetting

            With newInstance
                .ComDateTime = Me.ComDateTime.Copy
                .SummerTime = Me.SummerTime.Copy
            End With

            Copy = newInstance
        End Function

        ''' <summary>
        ''' Time is checked before summer time. A differing ComDateTime returns False without
        ''' reading SummerTime.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            With objInfo
                If Not Me.ComDateTime.Equals(.ComDateTime) Then Return False
                If Not Me.SummerTime.Equals(.SummerTime) Then Return False
            End With

            Equals = True
        End Function

        ''' <summary>
        ''' Writes the given moment into the existing ComDateTime object field by field as unpadded
        ''' decimal strings. Because it mutates that object in place, any other holder of the same
        ''' ComDateTime reference sees the change. ComDateTime must not be Nothing.
        ''' </summary>
        Public Sub Update(ByVal _DateTime As Date)
            ' Integer ToString gives no leading zeros. A month of 3 and a minute of 7 are stored
            ' as "3" and "7", not "03" and "07".
            Me.ComDateTime.Year = _DateTime.Year.ToString
            Me.ComDateTime.Month = _DateTime.Month.ToString
            Me.ComDateTime.Day = _DateTime.Day.ToString
            Me.ComDateTime.Hour = _DateTime.Hour.ToString
            ' Seconds and the summer time settings are left untouched, so values set there earlier
            ' survive an Update.
            Me.ComDateTime.Minute = _DateTime.Minute.ToString
        End Sub

    End Class

    ''' <summary>
    ''' Operation lock settings. A collection of protected copy programs sits alongside seven string
    ''' lock flags, and Copy and Equals treat the collection through its own methods and the flags
    ''' as plain strings.
    ''' </summary>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class COperationLevel
        ''' <summary>
        ''' Starts as an empty collection so Copy and Equals can call into it even when no programs
        ''' are protected.
        ''' </summary>
        Private myProtectCopyProgramList As New CProtectCopyProgramCollection
        Private myMagnificationLock As String = ""
        Private myOverlayLock As String = ""
        Private myAddressLock As String = ""
        Private myDeleteJobLock As String = ""
        Private myPriorityJobChangeLock As String = ""
        Private myDirectEditAddressLock As String = ""
        Private myFromAddressLock As String = ""

        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal value As CProtectCopyProgramCollection)
                myProtectCopyProgramList = value
            End Set
        End Property

        Public Property MagnificationLock() As String
            Get
                Return myMagnificationLock
            End Get
            Set(ByVal value As String)
                myMagnificationLock = value
            End Set
        End Property

        Public Property OverlayLock() As String
            Get
                Return myOverlayLock
            End Get
            Set(ByVal value As String)
                myOverlayLock = value
            End Set
        End Property

        Public Property AddressLock() As String
            Get
                Return myAddressLock
            End Get
            Set(ByVal value As String)
                myAddressLock = value
            End Set
        End Property

        Public Property DeleteJobLock() As String
            Get
                Return myDeleteJobLock
            End Get
            Set(ByVal value As String)
                myDeleteJobLock = value
            End Set
        End Property

        Public Property PriorityJobChangeLock() As String
            Get
                Return myPriorityJobChangeLock
            End Get
            Set(ByVal value As String)
                myPriorityJobChangeLock = value
            End Set
        End Property

        Public Property DirectEditAddressLock() As String
            Get
                Return myDirectEditAddressLock
            End Get
            Set(ByVal value As String)
                myDirectEditAddressLock = value
            End Set
        End Property

        Public Property FromAddressLock() As String
            Get
                Return myFromAddressLock
            End Get
            Set(ByVal value As String)
                myFromAddressLock = value
            End Set
        End Property

        Public Function Copy() As COperationLevel
            Dim newInstance As New COperationLevel

            With newInstance
                ' The collection is duplicated first, and the seven lock strings are then shared
                ' by reference, which is safe because strings cannot change.
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy
                .MagnificationLock = Me.MagnificationLock
                .OverlayLock = Me.OverlayLock
                .AddressLock = Me.AddressLock
                .DeleteJobLock = Me.DeleteJobLock
                .PriorityJobChangeLock = Me.PriorityJobChangeLock
                .DirectEditAddressLock = Me.DirectEditAddressLock
                .FromAddressLock = Me.FromAddressLock
            End With

            Copy = newInstance
        End Function

        ''' <summary>
        ''' The collection is compared before the string locks. Its own Equals decides whether
        ''' element order or identity matters.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
            With objInfo
                If Not Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then Return False
                If Not Me.MagnificationLock.Equals(.MagnificationLock) Then Return False
                If Not Me.OverlayLock.Equals(.OverlayLock) Then Return False
                If Not Me.AddressLock.Equals(.AddressLock) Then Return False
                If Not Me.DeleteJobLock.Equals(.DeleteJobLock) Then Return False
                If Not Me.PriorityJobChangeLock.Equals(.PriorityJobChangeLock) Then Return False
                If Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) Then Return False
                ' FromAddressLock is the last check, so it only decides the result when every
                ' earlier member matched.
                If Not Me.FromAddressLock.Equals(.FromAddressLock) Then Return False
            End With

            Equals = True
        End Function

    End Class

    ''' <summary>
    ''' Control panel settings. Several members are nested objects for reset, initial mode and
    ''' display behaviour, and the rest are strings, including Language and Unit.
    ''' </summary>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CPanel
        Private mySystemAutoReset As New CSystemAutoReset
        Private myAutoReset As New CAutoReset
        Private myAdfReset As String = ""
        Private myNextJobReset As New CNextJobReset
        Private myAutoClearByUser As String = ""
        ''' <summary>
        ''' Like the other nested panel settings, created with the instance so Copy and Equals never
        ''' meet Nothing by default.
        ''' </summary>
        Private myInitialMode As New CInitialMode
        Private myScanDisplay As New CScanDisplay
        Private myFaxDisplay As New CFaxDisplay
        Private myJobDisplay As String = ""
        Private myCopyDisplay As String = ""
        Private myLanguage As String = ""
        Private myUnit As String = ""

        ''' <summary>
        ''' Known spellings for Unit. Comparisons are ordinal, so a stored "metric" would not match
        ''' Unit_Metric.
        ''' </summary>
        Public Const Unit_Metric As String = "Metric"
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"

        Public Property SystemAutoReset() As CSystemAutoReset
            Get
                Return mySystemAutoReset
            End Get
            Set(ByVal value As CSystemAutoReset)
                mySystemAutoReset = value
            End Set
        End Property

        Public Property AutoReset() As CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal value As CAutoReset)
                myAutoReset = value
            End Set
        End Property

        Public Property AdfReset() As String
            Get
                Return myAdfReset
            End Get
            Set(ByVal value As String)
                myAdfReset = value
            End Set
        End Property

        Public Property NextJobReset() As CNextJobReset
            Get
                Return myNextJobReset
            End Get
            Set(ByVal value As CNextJobReset)
                myNextJobReset = value
            End Set
        End Property

        Public Property AutoClearByUser() As String
            Get
                Return myAutoClearByUser
            End Get
            Set(ByVal value As String)
                myAutoClearByUser = value
            End Set
        End Property

        Public Property InitialMode() As CInitialMode
            Get
                Return myInitialMode
            End Get
            Set(ByVal value As CInitialMode)
                myInitialMode = value
            End Set
        End Property

        Public Property ScanDisplay() As CScanDisplay
            Get
                Return myScanDisplay
            End Get
            Set(ByVal value As CScanDisplay)
                myScanDisplay = value
            End Set
        End Property

        Public Property FaxDisplay() As CFaxDisplay
            Get
                Return myFaxDisplay
            End Get
            Set(ByVal value As CFaxDisplay)
                myFaxDisplay = value
            End Set
        End Property

        Public Property JobDisplay() As String
            Get
                Return myJobDisplay
            End Get
            Set(ByVal Value As String)
                myJobDisplay = Value
            End Set
        End Property

        Public Property CopyDisplay() As String
            Get
                Return myCopyDisplay
            End Get
            Set(ByVal Value As String)
                myCopyDisplay = Value
            End Set
        End Property

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal Value As String)
                ' No check against the Unit_ constants. Any string, including "", is stored as
                ' given.
                myUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' The six nested objects are each duplicated with their own Copy. The six strings are
        ''' shared.
        ''' </summary>
        Public Function Copy() As CPanel
            Dim newInstance As New CPanel

            With newInstance
                .SystemAutoReset = Me.SystemAutoReset.Copy
                .AutoReset = Me.AutoReset.Copy
                .AdfReset = Me.AdfReset
                .NextJobReset = Me.NextJobReset.Copy
                .AutoClearByUser = Me.AutoClearByUser
                .InitialMode = Me.InitialMode.Copy
                .ScanDisplay = Me.ScanDisplay.Copy
                .FaxDisplay = Me.FaxDisplay.Copy
                .JobDisplay = Me.JobDisplay
                .CopyDisplay = Me.CopyDisplay
                .Language = Me.Language
                ' Unit is copied as the raw string, so an unrecognised value travels into the copy
                ' unchanged.
                .Unit = Me.Unit
            End With

            Copy = newInstance
        End Function

        ''' <summary>
        ''' Compares the twelve members in declaration order and returns False at the first
        ''' difference. Nested members use their own Equals, and strings use ordinal comparison.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPanel) As Boolean
            With objInfo
                If Not Me.SystemAutoReset.Equals(.SystemAutoReset) Then Return False
                If Not Me.AutoReset.Equals(.AutoReset) Then Return False
                If Not Me.AdfReset.Equals(.AdfReset) Then Return False
                If Not Me.NextJobReset.Equals(.NextJobReset) Then Return False
                If Not Me.AutoClearByUser.Equals(.AutoClearByUser) Then Return False
                If Not Me.InitialMode.Equals(.InitialMode) Then Return False
                If Not Me.ScanDisplay.Equals(.ScanDisplay) Then Return False
                If Not Me.FaxDisplay.Equals(.FaxDisplay) Then Return False
                If Not Me.JobDisplay.Equals(.JobDisplay) Then Return False
                If Not Me.CopyDisplay.Equals(.CopyDisplay) Then Return False
                If Not Me.Language.Equals(.Language) Then Return False
                ' Unit is compared last, so two panels differing only in unit text, such as "Inch"
                ' versus "inch", are reported unequal only after every other member matched.
                If Not Me.Unit.Equals(.Unit) Then Return False
            End With

            Equals = True
        End Function

    End Class

    ''' <summary>
    ''' Feed tray settings holding one collection of per-tray settings. As with CCounter, the
    ''' collection's own methods do all of the copying and comparing.
    ''' </summary>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CPaperFeedTray
        ''' <summary>
        ''' An empty collection by default, so a device with no tray entries still serializes and
        ''' copies without a null check.
        ''' </summary>
        Private myTraySettingList As New CTraySettingCollection


        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal value As CTraySettingCollection)
                myTraySettingList = value
            End Set
        End Property


        Public Function Copy() As CPaperFeedTray
            Dim newInstance As New CPaperFeedTray

            With newInstance
                ' Replaces the collection the constructor made for newInstance with a duplicate of
                ' this one, so the two instances do not share a list.
                .TraySettingList = Me.TraySettingList.Copy
            End With

            Copy = newInstance
        End Function

        Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            With objInfo
                ' The outcome rests entirely on the tray collection's Equals, including how it
                ' treats differing lengths or element order.
                If Not Me.TraySettingList.Equals(.TraySettingList) Then Return False
            End With

            Equals = True
        End Function
    End Class


End Namespace
