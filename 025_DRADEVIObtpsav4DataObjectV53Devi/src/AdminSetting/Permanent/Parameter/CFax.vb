' Defines setting holders whose values are all kept as strings. Each holder has a parameterless
' constructor that fills in defaults, a Copy that builds a new instance through the public
' setters, and a typed Equals that compares fields in declaration order and stops at the first
' difference. Nested holders are copied and compared by calling their own Copy and Equals.
' Switch-like values are stored as text such as "On"/"Off" or "True"/"False" and read back through
' Is* Boolean properties marked XmlIgnore, so XML serialization carries only the string form.
' Typed CollectionBase wrappers hold ordered sequences of these holders, with element-wise Copy
' and Equals.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter

#Region "CFaxPermanentFunction"
    ''' <summary>
    ''' Groups function switches and values. Most fields start as "". InputTwiceSend,
    ''' InputTwiceRegistration and FaxJobLimit start as "Off", and SendAuthPassword starts as a
    ''' fresh CSendAuthPassword. Adding a field means adding it to the constructor, Copy and Equals
    ''' together, or copies silently lose it and comparisons ignore it.
    ''' </summary>
    Public Class CFaxPermanentFunction
        Private myFCode As String
        Private myNumberDisplay As String
        Private myNameDisplay As String
        Private myBind As String
        Private myInputTwiceSend As String
        Private myInputTwiceRegistration As String
        ''' <summary>
        ''' This is the only non-string field. Copy and Equals call its own Copy and Equals, so it
        ''' must not be Nothing when either of them runs.
        ''' </summary>
        Private mySendAuthPassword As CSendAuthPassword
        Private myRelay As String
        Private myRelayPrinting As String
        Private myDisplayDestinationCheck As String
        Private myCancelStampSetting As String
        Private myFaxJobLimit As String

        ''' <summary>
        ''' These are the only two values the Is* setters write. The getters compare against these
        ''' exact, case-sensitive spellings, so "on" is not treated as "On".
        ''' </summary>
        Public Const FUNC_STAUS_ON As String = "On"
        Public Const FUNC_STAUS_OFF As String = "Off"

        ''' <summary>
        ''' Like every string property here, this is a plain pass-through with no validation.
        ''' Storing Nothing is allowed, but Equals then throws when it reaches this field, because
        ''' it calls String.Equals on the stored value.
        ''' </summary>
        Public Property FCode() As String
            Get
                Return myFCode
            End Get
            Set(ByVal value As String)
                myFCode = value
            End Set
        End Property

        Public Property NumberDisplay() As String
            Get
                Return myNumberDisplay
            End Get
            Set(ByVal value As String)
                myNumberDisplay = value
            End Set
        End Property

        Public Property NameDisplay() As String
            Get
                Return myNameDisplay
            End Get
            Set(ByVal value As String)
                myNameDisplay = value
            End Set
        End Property

        Public Property Bind() As String
            Get
                Return myBind
            End Get
            Set(ByVal value As String)
                myBind = value
            End Set
        End Property

        Public Property InputTwiceSend() As String
            Get
                Return myInputTwiceSend
            End Get
            Set(ByVal value As String)
                myInputTwiceSend = value
            End Set
        End Property

        Public Property InputTwiceRegistration() As String
            Get
                Return myInputTwiceRegistration
            End Get
            Set(ByVal value As String)
                myInputTwiceRegistration = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the nested password object as given. Setting it to Nothing makes both Copy and
        ''' Equals throw when they call into it.
        ''' </summary>
        Public Property SendAuthPassword() As CSendAuthPassword
            Get
                Return mySendAuthPassword
            End Get
            Set(ByVal value As CSendAuthPassword)
                mySendAuthPassword = value
            End Set
        End Property

        Public Property Relay() As String
            Get
                Return myRelay
            End Get
            Set(ByVal value As String)
                myRelay = value
            End Set
        End Property

        Public Property RelayPrinting() As String
            Get
                Return myRelayPrinting
            End Get
            Set(ByVal value As String)
                myRelayPrinting = value
            End Set
        End Property

        Public Property DisplayDestinationCheck() As String
            Get
                Return myDisplayDestinationCheck
            End Get
            Set(ByVal value As String)
                myDisplayDestinationCheck = value
            End Set
        End Property

        Public Property CancelStampSetting() As String
            Get
                Return myCancelStampSetting
            End Get
            Set(ByVal value As String)
                myCancelStampSetting = value
            End Set
        End Property

        Public Property FaxJobLimit() As String
            Get
                Return myFaxJobLimit
            End Get
            Set(ByVal value As String)
                myFaxJobLimit = value
            End Set
        End Property

        ''' <summary>
        ''' Gives every field a non-Nothing value, so Equals can call String.Equals on each field of
        ''' a fresh instance without a null check. It is also the public parameterless constructor
        ''' that XML serialization needs to create the object.
        ''' </summary>
        Public Sub New()
            myFCode = ""
            myNumberDisplay = ""
            myNameDisplay = ""
            myBind = ""
            myInputTwiceSend = FUNC_STAUS_OFF
            myInputTwiceRegistration = FUNC_STAUS_OFF
            mySendAuthPassword = New CSendAuthPassword
            myRelay = ""
            myRelayPrinting = ""
            myDisplayDestinationCheck = ""
            myCancelStampSetting = ""
            myFaxJobLimit = FUNC_STAUS_OFF
        End Sub

        ''' <summary>
        ''' Strings are immutable, so assigning them to the new instance is enough. Only
        ''' SendAuthPassword needs its own Copy, which keeps the nested object of the copy separate
        ''' from this one's as far as that Copy provides.
        ''' </summary>
        Public Function Copy() As CFaxPermanentFunction
            Dim returnValue As New CFaxPermanentFunction

            With returnValue
                .FCode = FCode
                .NumberDisplay = NumberDisplay
                .NameDisplay = NameDisplay
                .Bind = Bind
                .InputTwiceSend = InputTwiceSend
                .InputTwiceRegistration = InputTwiceRegistration
                .SendAuthPassword = SendAuthPassword.Copy
                .Relay = Relay
                .RelayPrinting = RelayPrinting
                .DisplayDestinationCheck = DisplayDestinationCheck
                .CancelStampSetting = CancelStampSetting
                .FaxJobLimit = FaxJobLimit
            End With

            Return returnValue
        End Function

        ''' <summary>
        ''' Uses ordinal, case-sensitive String.Equals, so "On" and "on" count as different. objInfo
        ''' must not be Nothing, and neither object may hold Nothing in a string field, since each
        ''' comparison calls a method on the value itself. This is a typed overload, not an override
        ''' of Object.Equals, so list lookups do not use it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxPermanentFunction) As Boolean
            With objInfo
                If FCode.Equals(.FCode) = False Then Return False
                If NumberDisplay.Equals(.NumberDisplay) = False Then Return False
                If NameDisplay.Equals(.NameDisplay) = False Then Return False
                If Bind.Equals(.Bind) = False Then Return False
                If InputTwiceSend.Equals(.InputTwiceSend) = False Then Return False
                If InputTwiceRegistration.Equals(.InputTwiceRegistration) = False Then Return False
                ' Delegates to the nested type's own comparison, which receives the other object's
                ' password holder.
                If SendAuthPassword.Equals(.SendAuthPassword) = False Then Return False
                If Relay.Equals(.Relay) = False Then Return False
                If RelayPrinting.Equals(.RelayPrinting) = False Then Return False
                If DisplayDestinationCheck.Equals(.DisplayDestinationCheck) = False Then Return False
                If CancelStampSetting.Equals(.CancelStampSetting) = False Then Return False
                If FaxJobLimit.Equals(.FaxJobLimit) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Reads as False only for the exact string "Off". Any other stored value, including "" or
        ''' Nothing, reads as True. Writing stores "On" or "Off", so setting this property
        ''' normalizes whatever text was there before.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsInputTwiceSend() As Boolean
            Get
                If myInputTwiceSend = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myInputTwiceSend = FUNC_STAUS_ON
                Else
                    myInputTwiceSend = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same rule as IsInputTwiceSend. The field starts as "Off", so a new instance reads False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsInputTwiceRegistration() As Boolean
            Get
                If myInputTwiceRegistration = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myInputTwiceRegistration = FUNC_STAUS_ON
                Else
                    myInputTwiceRegistration = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same rule as the switches above, but myRelay starts as "". For example, on a new
        ''' instance "" = "Off" is False, so this property returns True until it is set or Relay is
        ''' given "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsmyRelay() As Boolean
            Get
                If myRelay = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myRelay = FUNC_STAUS_ON
                Else
                    myRelay = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same rule and starting value as IsmyRelay, so a new instance reads True here as well.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsRelayPrinting() As Boolean
            Get
                If myRelayPrinting = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myRelayPrinting = FUNC_STAUS_ON
                Else
                    myRelayPrinting = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same rule as IsmyRelay. The field starts as "", so a new instance reads True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDisplayDestinationCheck() As Boolean
            Get
                If myDisplayDestinationCheck = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myDisplayDestinationCheck = FUNC_STAUS_ON
                Else
                    myDisplayDestinationCheck = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same rule as IsmyRelay. The field starts as "", so a new instance reads True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCancelStampSetting() As Boolean
            Get
                If myCancelStampSetting = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myCancelStampSetting = FUNC_STAUS_ON
                Else
                    myCancelStampSetting = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the opposite rule from the switches above: only the exact string "On" reads True.
        ''' Empty or Nothing is first rewritten to "Off", so merely reading this property can change
        ''' what FaxJobLimit returns and what Equals compares afterwards.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxJobLimit() As Boolean
            Get
                ' The string setter accepts "" and Nothing, so normalizing here keeps the Equals
                ' call below from running on Nothing. For example, FaxJobLimit "" becomes "Off",
                ' and the getter returns False.
                If String.IsNullOrEmpty(myFaxJobLimit) Then
                    myFaxJobLimit = FUNC_STAUS_OFF
                End If

                If myFaxJobLimit.Equals(FUNC_STAUS_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myFaxJobLimit = FUNC_STAUS_ON
                Else
                    myFaxJobLimit = FUNC_STAUS_OFF
                End If
            End Set
        End Property

    End Class
#End Region

#Region "CFaxSenderInfo"

    ''' <summary>
    ''' One sender entry, made of an Entry flag stored as Boolean text, an Index kept as a string,
    ''' and a Name.
    ''' </summary>
    Public Class CFaxSenderInfo
        Private myEntry As String
        Private myIndex As String
        Private myName As String

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' Entry starts as Boolean False's string form, "False", which IsEntry's CBool parses back
        ''' to False. Index and Name start empty.
        ''' </summary>
        Public Sub New()
            myIndex = ""
            myName = ""
            ' --- default value ---
            myEntry = False.ToString
            ' --- default value ---
        End Sub

        ''' <summary>
        ''' All three fields are immutable strings, so the new instance shares nothing that can
        ''' change with this one.
        ''' </summary>
        Public Function Copy() As CFaxSenderInfo
            Dim returnValue As New CFaxSenderInfo

            With returnValue
                .Entry = Entry
                .Index = Index
                .Name = Name
            End With

            Return returnValue
        End Function

        ''' <summary>
        ''' Index is compared as text. "3" and "03" are therefore unequal here, even though
        ''' IsDefault treats them as the same number.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxSenderInfo) As Boolean
            With objInfo
                If Entry.Equals(.Entry) = False Then Return False
                If Index.Equals(.Index) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' CBool accepts "True" and "False" in any letter case, and numeric strings (zero is False,
        ''' anything else is True). An empty or other non-numeric Entry raises InvalidCastException
        ''' on read. The setter always writes "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                Return CBool(myEntry)
            End Get
            Set(ByVal value As Boolean)
                myEntry = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Compares Index with strDefaultNo as numbers, and returns False instead of throwing when
        ''' either one is not numeric. For example, Index "03" and strDefaultNo "3" are both
        ''' numeric, and 3 = 3, so the result is True. An empty Index gives False. CInt rounds
        ''' halves to even (for example "2.5" becomes 2) and throws OverflowException outside the
        ''' Integer range.
        ''' </summary>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            Dim defaultNo As Integer

            If IsNumeric(myIndex) = False Then Return False
            If IsNumeric(strDefaultNo) = False Then Return False
            defaultNo = CInt(myIndex)
            If defaultNo = CInt(strDefaultNo) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Resets Entry and Name to their constructor values but keeps Index, so the item keeps its
        ''' position number while its content returns to the unset state.
        ''' </summary>
        Public Sub SetDefault()
            myEntry = False.ToString
            myName = ""
        End Sub

    End Class

#End Region

#Region "CFaxSenderInfoList"

    ''' <summary>
    ''' Typed wrapper over CollectionBase's inner list. Every accessor casts to or stores
    ''' CFaxSenderInfo, and element order matters for Equals.
    ''' </summary>
    Public Class CFaxSenderInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' The index is zero-based. Out-of-range values raise ArgumentOutOfRangeException from the
        ''' underlying list, and CollectionBase rejects Nothing on set.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CFaxSenderInfo
            Get
                Return CType(List(index), CFaxSenderInfo)
            End Get
            Set(ByVal value As CFaxSenderInfo)
                List(index) = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns the zero-based position of the new item. CollectionBase raises
        ''' ArgumentNullException for Nothing, so the list never holds a Nothing element.
        ''' </summary>
        Public Function Add(ByVal value As CFaxSenderInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Matching uses Object.Equals, which this element type does not override. It therefore
        ''' finds the same instance, not an entry with equal fields, and returns -1 when that
        ''' instance is absent.
        ''' </summary>
        Public Function IndexOf(ByVal value As CFaxSenderInfo) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Valid positions run from 0 to Count. Inserting at Count appends, and later items shift
        ''' up by one.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CFaxSenderInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Matches by instance, as IndexOf does. CollectionBase raises ArgumentException when that
        ''' instance is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CFaxSenderInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' True only for the same instance. A separate object with identical fields gives False.
        ''' </summary>
        Public Function Contains(ByVal value As CFaxSenderInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Calls each element's Copy in order, so the new list holds fresh CFaxSenderInfo objects
        ''' in the same positions. Because Nothing cannot be stored, every element has a Copy to
        ''' call.
        ''' </summary>
        Public Function Copy() As CFaxSenderInfoList
            Dim retItems As New CFaxSenderInfoList()

            For i As Integer = 0 To MyBase.Count - 1
                retItems.Add(Me.Item(i).Copy)
            Next

            Return retItems

        End Function


        ''' <summary>
        ''' Returns True only when both lists have the same count and each pair at the same index
        ''' compares equal through CFaxSenderInfo.Equals. Order matters, two empty lists are equal,
        ''' and a Nothing argument gives False instead of throwing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxSenderInfoList) As Boolean

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> MyBase.Count Then Return False

            For i As Integer = 0 To MyBase.Count - 1
                ' The argument's element is the receiver here. That gives the same result, because
                ' the element comparison checks the same three fields on both sides with ordinal
                ' string equality.
                If Not objInfo(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class

#End Region

#Region "CFaxSenderInfoCollection"

    ''' <summary>
    ''' Same members and behavior as CFaxSenderInfoList over the same element type. The two are
    ''' distinct types, so one cannot be assigned to or compared with the other without moving
    ''' elements across.
    ''' </summary>
    Public Class CFaxSenderInfoCollection
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CFaxSenderInfo
            Get
                Return CType(List(index), CFaxSenderInfo)
            End Get
            Set(ByVal value As CFaxSenderInfo)
                List(index) = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

        Public Function Add(ByVal value As CFaxSenderInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CFaxSenderInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CFaxSenderInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CFaxSenderInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFaxSenderInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds fresh elements through CFaxSenderInfo.Copy, in the original order.
        ''' </summary>
        Public Function Copy() As CFaxSenderInfoCollection
            Dim retItems As New CFaxSenderInfoCollection()

            For i As Integer = 0 To MyBase.Count - 1
                retItems.Add(Me.Item(i).Copy)
            Next

            Return retItems

        End Function


        ''' <summary>
        ''' Same-count, same-position rule as the list version. Nothing gives False, and two empty
        ''' collections are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxSenderInfoCollection) As Boolean

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> MyBase.Count Then Return False

            For i As Integer = 0 To MyBase.Count - 1
                If Not objInfo(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class

#End Region

#Region "CFaxSender"

#End Region

#Region "CFaxPermanentReport"
    ''' <summary>
    ''' Report settings. Twelve strings start empty, OutputTimeSetting starts as a new
    ''' COutputTimeSetting, and ReportPrintContents starts as "NormalReference".
    ''' </summary>
    Public Class CFaxPermanentReport
        Private myCommunicationList As String
        Private myResult As String
        Private mySequential As String
        Private myTimerReserve As String
        Private myConfidential As String
        Private myBoard As String
        Private myRelayResult As String
        Private myRelayAccept As String
        Private myPcFaxError As String
        Private myBroadcast As String
        Private myShowSendResult As String
        Private myFeedTray As String
        Private myOutputTimeSetting As COutputTimeSetting
        Private myReportPrintContents As String

#Region "　項目　””1.出力時間””　"
        Public Property CommunicationList() As String
            Get
                Return myCommunicationList
            End Get
            Set(ByVal value As String)
                myCommunicationList = value
            End Set
        End Property

        Public Property Result() As String
            Get
                Return myResult
            End Get
            Set(ByVal value As String)
                myResult = value
            End Set
        End Property

        Public Property Sequential() As String
            Get
                Return mySequential
            End Get
            Set(ByVal value As String)
                mySequential = value
            End Set
        End Property

        Public Property TimerReserve() As String
            Get
                Return myTimerReserve
            End Get
            Set(ByVal value As String)
                myTimerReserve = value
            End Set
        End Property

        Public Property Confidential() As String
            Get
                Return myConfidential
            End Get
            Set(ByVal value As String)
                myConfidential = value
            End Set
        End Property

        Public Property Board() As String
            Get
                Return myBoard
            End Get
            Set(ByVal value As String)
                myBoard = value
            End Set
        End Property

        Public Property RelayResult() As String
            Get
                Return myRelayResult
            End Get
            Set(ByVal value As String)
                myRelayResult = value
            End Set
        End Property

        Public Property RelayAccept() As String
            Get
                Return myRelayAccept
            End Get
            Set(ByVal value As String)
                myRelayAccept = value
            End Set
        End Property

        Public Property PcFaxError() As String
            Get
                Return myPcFaxError
            End Get
            Set(ByVal value As String)
                myPcFaxError = value
            End Set
        End Property

        Public Property Broadcast() As String
            Get
                Return myBroadcast
            End Get
            Set(ByVal value As String)
                myBroadcast = value
            End Set
        End Property

        Public Property ShowSendResult() As String
            Get
                Return myShowSendResult
            End Get
            Set(ByVal value As String)
                myShowSendResult = value
            End Set
        End Property

        Public Property FeedTray() As String
            Get
                Return myFeedTray
            End Get
            Set(ByVal value As String)
                myFeedTray = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing may be stored here, but Copy and Equals then throw, because both call into this
        ''' object.
        ''' </summary>
        Public Property OutputTimeSetting() As COutputTimeSetting
            Get
                Return myOutputTimeSetting
            End Get
            Set(ByVal value As COutputTimeSetting)
                myOutputTimeSetting = value
            End Set
        End Property

#End Region

#Region "　項目　””2.報告書印字項目””　"
        ''' <summary>
        ''' These are the spellings for ReportPrintContents. They are private and the setter does
        ''' not check against them, so any string can be stored, and Equals compares whatever was
        ''' stored as text.
        ''' </summary>
        Private Const ReportPrintContents_Normal As String = "NormalReference"
        Private Const ReportPrintContents_User As String = "PriorityUserName"
        Private Const ReportPrintContents_Track As String = "PriorityTrackName"
        Public Property ReportPrintContents() As String
            Get
                Return myReportPrintContents
            End Get
            Set(ByVal value As String)
                myReportPrintContents = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Every string field gets a non-Nothing value, which Equals relies on when it calls
        ''' String.Equals on this side.
        ''' </summary>
        Public Sub New()
            myCommunicationList = ""
            myResult = ""
            mySequential = ""
            myTimerReserve = ""
            myConfidential = ""
            myBoard = ""
            myRelayResult = ""
            myRelayAccept = ""
            myPcFaxError = ""
            myBroadcast = ""
            myShowSendResult = ""
            myFeedTray = ""
            myOutputTimeSetting = New COutputTimeSetting
            myReportPrintContents = ReportPrintContents_Normal
        End Sub

        ''' <summary>
        ''' Only OutputTimeSetting is duplicated through its own Copy. The remaining fields are
        ''' immutable strings and are assigned directly.
        ''' </summary>
        Public Function Copy() As CFaxPermanentReport
            Dim returnValue As New CFaxPermanentReport

            With returnValue
                .CommunicationList = CommunicationList
                .Result = Result
                .Sequential = Sequential
                .TimerReserve = TimerReserve
                .Confidential = Confidential
                .Board = Board
                .RelayResult = RelayResult
                .RelayAccept = RelayAccept
                .PcFaxError = PcFaxError
                .Broadcast = Broadcast
                .ShowSendResult = ShowSendResult
                .FeedTray = FeedTray
                .OutputTimeSetting = OutputTimeSetting.Copy
                .ReportPrintContents = ReportPrintContents
            End With

            Return returnValue
        End Function

        ''' <summary>
        ''' Checks the fields in declaration order and stops at the first ordinal mismatch. objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxPermanentReport) As Boolean
            With objInfo
                If CommunicationList.Equals(.CommunicationList) = False Then Return False
                If Result.Equals(.Result) = False Then Return False
                If Sequential.Equals(.Sequential) = False Then Return False
                If TimerReserve.Equals(.TimerReserve) = False Then Return False
                If Confidential.Equals(.Confidential) = False Then Return False
                If Board.Equals(.Board) = False Then Return False
                If RelayResult.Equals(.RelayResult) = False Then Return False
                If RelayAccept.Equals(.RelayAccept) = False Then Return False
                If PcFaxError.Equals(.PcFaxError) = False Then Return False
                If Broadcast.Equals(.Broadcast) = False Then Return False
                If ShowSendResult.Equals(.ShowSendResult) = False Then Return False
                If FeedTray.Equals(.FeedTray) = False Then Return False
                ' Delegated to COutputTimeSetting's own Equals, passing the other object's nested
                ' setting.
                If OutputTimeSetting.Equals(.OutputTimeSetting) = False Then Return False
                If ReportPrintContents.Equals(.ReportPrintContents) = False Then Return False
            End With

            Return True
        End Function

    End Class

#End Region

End Namespace

Namespace AdminSetting.Permanent.Parameter

#Region "CFaxDisplay"

    ''' <summary>
    ''' Seven display options, all strings that start empty, with no Boolean views. Copy and Equals
    ''' each cover all seven fields.
    ''' </summary>
    Public Class CFaxDisplay
        Private myDisplay As String
        Private mySearchKey As String
        Private myWellUse As String
        Private myPage As String
        Private myAddressType As String
        Private myAutoChangeReceiveDisplay As String
        Private myAutoChangeSendDisplay As String

        Public Property Display() As String
            Get
                Return myDisplay
            End Get
            Set(ByVal value As String)
                myDisplay = value
            End Set
        End Property

        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property

        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property

        Public Property Page() As String
            Get
                Return myPage
            End Get
            Set(ByVal value As String)
                myPage = value
            End Set
        End Property

        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal value As String)
                myAddressType = value
            End Set
        End Property

        Public Property AutoChangeReceiveDisplay() As String
            Get
                Return myAutoChangeReceiveDisplay
            End Get
            Set(ByVal value As String)
                myAutoChangeReceiveDisplay = value
            End Set
        End Property

        Public Property AutoChangeSendDisplay() As String
            Get
                Return myAutoChangeSendDisplay
            End Get
            Set(ByVal value As String)
                myAutoChangeSendDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing, so Equals can compare a fresh instance field by field
        ''' without throwing.
        ''' </summary>
        Public Sub New()
            myDisplay = ""
            mySearchKey = ""
            myWellUse = ""
            myPage = ""
            myAddressType = ""
            myAutoChangeReceiveDisplay = ""
            myAutoChangeSendDisplay = ""
        End Sub

        Public Function Copy() As CFaxDisplay
            Dim returnValue As New CFaxDisplay

            With returnValue
                .Display = Display
                .SearchKey = SearchKey
                .WellUse = WellUse
                .Page = Page
                .AddressType = AddressType
                .AutoChangeReceiveDisplay = AutoChangeReceiveDisplay
                .AutoChangeSendDisplay = AutoChangeSendDisplay
            End With

            Return returnValue
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison in declaration order. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxDisplay) As Boolean
            With objInfo
                If Display.Equals(.Display) = False Then Return False
                If SearchKey.Equals(.SearchKey) = False Then Return False
                If WellUse.Equals(.WellUse) = False Then Return False
                If Page.Equals(.Page) = False Then Return False
                If AddressType.Equals(.AddressType) = False Then Return False
                If AutoChangeReceiveDisplay.Equals(.AutoChangeReceiveDisplay) = False Then Return False
                If AutoChangeSendDisplay.Equals(.AutoChangeSendDisplay) = False Then Return False
            End With

            Return True
        End Function
    End Class


#End Region

#Region "CFaxID"

    ''' <summary>
    ''' A pair of ID and Name strings, both starting empty and both compared as exact text.
    ''' </summary>
    Public Class CFaxID
        Private myID As String
        Private myName As String

        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal value As String)
                myID = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Sub New()
            myID = ""
            myName = ""
        End Sub

        Public Function Copy() As CFaxID
            Dim returnValue As New CFaxID

            With returnValue
                .ID = ID
                .Name = Name
            End With

            Return returnValue
        End Function

        ''' <summary>
        ''' Both fields must match exactly. For example, ID "1" and ID "01" differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxID) As Boolean
            With objInfo
                If ID.Equals(.ID) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
            End With

            Return True
        End Function
    End Class

#End Region

#Region "CFoldSetting"

    ''' <summary>
    ''' FoldKind starts as "Off", a value outside the two FoldKind_ spellings, while FoldUnit starts
    ''' as "PartUnit" and FoldPage as "1". All constants are private and the setters accept any
    ''' string.
    ''' </summary>
    Public Class CFoldSetting

        Private myFoldKind As String
        Private myFoldUnit As String
        Private myFoldPage As String

        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Private Const FoldKind_CenterFold As String = "CenterFold"
        Private Const FoldKind_LetterFold As String = "LetterFold"

        Private Const FoldUnit_PartUnit As String = "PartUnit"
        Private Const FoldUnit_Single As String = "Single"
        Private Const FoldUnit_PageUnit As String = "PageUnit"

        Public Property FoldKind() As String
            Get
                Return myFoldKind
            End Get
            Set(ByVal value As String)
                myFoldKind = value
            End Set
        End Property

        Public Property FoldUnit() As String
            Get
                Return myFoldUnit
            End Get
            Set(ByVal value As String)
                myFoldUnit = value
            End Set
        End Property

        Public Property FoldPage() As String
            Get
                Return myFoldPage
            End Get
            Set(ByVal value As String)
                myFoldPage = value
            End Set
        End Property

        ''' <summary>
        ''' FoldPage holds a number as text. Equals compares it as a string, so "1" and "01" differ.
        ''' </summary>
        Public Sub New()
            myFoldKind = COMMON_OFF
            myFoldUnit = FoldUnit_PartUnit
            myFoldPage = "1"
        End Sub

        Public Function Copy() As CFoldSetting
            Dim returnValue As New CFoldSetting

            With returnValue
                .FoldKind = FoldKind
                .FoldUnit = FoldUnit
                .FoldPage = FoldPage
            End With

            Return returnValue
        End Function

        ''' <summary>
        ''' Compares all three fields as exact text. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFoldSetting) As Boolean
            With objInfo
                If FoldKind.Equals(.FoldKind) = False Then Return False
                If FoldUnit.Equals(.FoldUnit) = False Then Return False
                If FoldPage.Equals(.FoldPage) = False Then Return False
            End With

            Return True
        End Function
    End Class

#End Region

#Region "CEnableCardTypeList"

    ''' <summary>
    ''' XmlType sets the serialized type name to EnableCardTypeList. Otherwise this wrapper behaves
    ''' like the sender lists: a zero-based index, Nothing rejected by CollectionBase, and instance
    ''' matching for IndexOf, Remove and Contains.
    ''' </summary>
    <XmlType(TypeName:="EnableCardTypeList")>
    Public Class CEnableCardTypeList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CEnableCardType
            Get
                Return CType(List(index), CEnableCardType)
            End Get
            Set(ByVal value As CEnableCardType)
                List(index) = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

        Public Function Add(ByVal value As CEnableCardType) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CEnableCardType) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CEnableCardType)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CEnableCardType)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CEnableCardType) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Relies on CEnableCardType.Copy for each element and keeps the original order.
        ''' </summary>
        Public Function Copy() As CEnableCardTypeList
            Dim retItems As New CEnableCardTypeList

            For i As Integer = 0 To MyBase.Count - 1
                retItems.Add(Me.Item(i).Copy)
            Next

            Return retItems

        End Function

        ''' <summary>
        ''' Requires the same count and position-by-position equality through CEnableCardType's
        ''' Equals. A Nothing argument gives False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEnableCardTypeList) As Boolean

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> MyBase.Count Then Return False

            For i As Integer = 0 To MyBase.Count - 1
                If Not objInfo(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

#End Region

#Region "CForcedPrintInSending"

    ''' <summary>
    ''' XmlType sets the serialized name to ForcedPrintInSending. The class wraps a single
    ''' CTextPrintInfo, which the constructor creates so that Copy and Equals have an object to call
    ''' into.
    ''' </summary>
    <XmlType(TypeName:="ForcedPrintInSending")>
    Public Class CForcedPrintInSending
        Private myTextPrintInfo As CTextPrintInfo

        Public Property TextPrintInfo() As CTextPrintInfo
            Get
                Return myTextPrintInfo
            End Get
            Set(ByVal value As CTextPrintInfo)
                myTextPrintInfo = value
            End Set
        End Property

        Public Sub New()
            myTextPrintInfo = New CTextPrintInfo
        End Sub

        Public Function Copy() As CForcedPrintInSending
            Dim returnValue As New CForcedPrintInSending

            With returnValue
                ' The nested object is duplicated through its own Copy, not shared by assignment.
                .TextPrintInfo = TextPrintInfo.Copy
            End With

            Return returnValue
        End Function

        Public Function Equals(ByVal objInfo As CForcedPrintInSending) As Boolean
            With objInfo
                If TextPrintInfo.Equals(.TextPrintInfo) = False Then Return False
            End With

            Return True
        End Function
    End Class

#End Region

#Region "CFunctionCountSetting"

    ''' <summary>
    ''' XmlType sets the serialized name to FunctionCountSetting. The class holds one switch,
    ''' SendSetting, which starts as "Off".
    ''' </summary>
    <XmlType(TypeName:="FunctionCountSetting")>
    Public Class CFunctionCountSetting

        Private mySendSetting As String

        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"

        Public Property SendSetting() As String
            Get
                Return mySendSetting
            End Get
            Set(ByVal value As String)
                mySendSetting = value
            End Set
        End Property

        Public Sub New()
            mySendSetting = Common_Off
        End Sub

        Public Function Copy() As CFunctionCountSetting
            Dim returnValue As New CFunctionCountSetting

            With returnValue
                .SendSetting = SendSetting
            End With

            Return returnValue
        End Function

        Public Function Equals(ByVal objInfo As CFunctionCountSetting) As Boolean
            With objInfo
                If SendSetting.Equals(.SendSetting) = False Then Return False

            End With

            Return True
        End Function

        ''' <summary>
        ''' Only the exact string "On" reads True. An empty or Nothing SendSetting is first
        ''' rewritten to "Off". For example, after SendSetting = "", a read returns False and leaves
        ''' SendSetting as "Off", which then changes what Equals compares.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSendSetting() As Boolean
            Get
                If String.IsNullOrEmpty(mySendSetting) Then
                    mySendSetting = CFunctionCountSetting.Common_Off
                End If

                If mySendSetting.Equals(CFunctionCountSetting.Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySendSetting = CFunctionCountSetting.Common_On
                Else
                    mySendSetting = CFunctionCountSetting.Common_Off
                End If
            End Set
        End Property

    End Class
#End Region

#Region "CForwardingFile"

    ''' <summary>
    ''' Holds FileFormat, starting as "Tiff", OutputPageMode, starting as "AllPage", and PageUnit,
    ''' starting as "1". The format and mode spellings are private constants, and the setters do not
    ''' check values against them.
    ''' </summary>
    Public Class CForwardingFile
        Private myFileFormat As String
        Private myOutputPageMode As String
        Private myPageUnit As String

#Region "Const"
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Private Const FileFormat_Tiff As String = "Tiff"
        Private Const FileFormat_Pdf As String = "Pdf"
        Private Const FileFormat_CompactPdf As String = "CompactPdf"
        Private Const FileFormat_Jpeg As String = "Jpeg"
        Private Const FileFormat_Xps As String = "Xps"
        Private Const FileFormat_CompactXps As String = "CompactXps"

        Private Const OutputPageMode_AllPage As String = "AllPage"
        Private Const OutputPageMode_SeparationPage As String = "SeparationPage"
#End Region

#Region "Property"
        Public Property FileFormat() As String
            Get
                Return myFileFormat
            End Get
            Set(ByVal value As String)
                myFileFormat = value
            End Set
        End Property

        Public Property OutputPageMode() As String
            Get
                Return myOutputPageMode
            End Get
            Set(ByVal value As String)
                myOutputPageMode = value
            End Set
        End Property

        Public Property PageUnit() As String
            Get
                Return myPageUnit
            End Get
            Set(ByVal value As String)
                myPageUnit = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' PageUnit is numeric text, and like FoldPage it is compared as a string rather than as a
        ''' number.
        ''' </summary>
        Public Sub New()
            myFileFormat = FileFormat_Tiff
            myOutputPageMode = OutputPageMode_AllPage
            myPageUnit = "1"
        End Sub

        Public Function Copy() As CForwardingFile
            Dim returnValue As New CForwardingFile

            With returnValue
                .FileFormat = FileFormat
                .OutputPageMode = OutputPageMode
                .PageUnit = PageUnit
            End With

            Return returnValue
        End Function

        ''' <summary>
        ''' Exact, case-sensitive comparison of all three fields. For example, "Tiff" and "TIFF" are
        ''' unequal. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CForwardingFile) As Boolean
            With objInfo
                If FileFormat.Equals(.FileFormat) = False Then Return False
                If OutputPageMode.Equals(.OutputPageMode) = False Then Return False
                If PageUnit.Equals(.PageUnit) = False Then Return False
            End With

            Return True
        End Function

    End Class

#End Region


#Region "CFelicaPrivate"


    ''' <summary>
    ''' Two strings: BinarySize, starting as "0", and LoadableDriverData, starting empty. Both are
    ''' copied and compared as text, so BinarySize "0" and "00" count as different.
    ''' </summary>
    Public Class CFelicaPrivate
        Private myBinarySize As String
        Private myLoadableDriverData As String

        Public Property BinarySize() As String
            Get
                Return myBinarySize
            End Get
            Set(ByVal value As String)
                myBinarySize = value
            End Set
        End Property

        Public Property LoadableDriverData() As String
            Get
                Return myLoadableDriverData
            End Get
            Set(ByVal value As String)
                myLoadableDriverData = value
            End Set
        End Property

        Public Sub New()
            myBinarySize = "0"
            myLoadableDriverData = ""
        End Sub

        Public Function Copy() As CFelicaPrivate
            Dim returnValue As New CFelicaPrivate

            With returnValue
                .BinarySize = BinarySize
                .LoadableDriverData = LoadableDriverData
            End With

            Return returnValue
        End Function

        ''' <summary>
        ''' Stops at the first ordinal mismatch. objInfo must not be Nothing, and neither side may
        ''' hold Nothing in either field.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFelicaPrivate) As Boolean
            With objInfo
                If BinarySize.Equals(.BinarySize) = False Then Return False
                If LoadableDriverData.Equals(.LoadableDriverData) = False Then Return False
            End With

            Return True
        End Function
    End Class

#End Region

End Namespace
