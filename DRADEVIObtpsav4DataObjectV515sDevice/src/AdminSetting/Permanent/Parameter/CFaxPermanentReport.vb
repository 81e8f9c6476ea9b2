' Holds permanent fax report settings: twelve plain string settings, a nested COutputTimeSetting,
' and ReportPrintContents, the choice of what a report prints. Every string starts empty except
' ReportPrintContents, which starts at the NormalReference text. Copy builds an independent
' instance, copying the nested time setting through its own Copy. Equals walks the same fourteen
' properties in order and returns False at the first difference. No property validates its input,
' so any string that is set or read from XML is kept unchanged.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter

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
        ''' <summary>
        ''' This is a nested object rather than a string. Copy and Equals call into it, so it must
        ''' not be Nothing when they run.
        ''' </summary>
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
        ''' The setter keeps the reference it is given, so the caller and this instance share that
        ''' object until Copy is used.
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
        ''' These are private text values for ReportPrintContents; the constructor assigns the
        ''' NormalReference one as the starting value.
        ''' </summary>
        Private Const ReportPrintContents_Normal As String = "NormalReference"
        Private Const ReportPrintContents_User As String = "PriorityUserName"
        Private Const ReportPrintContents_Track As String = "PriorityTrackName"
        ''' <summary>
        ''' The setter accepts any string, so a value outside the three constants above is stored
        ''' and serialized unchanged.
        ''' </summary>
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
        ''' Strings start empty rather than Nothing because Equals calls String.Equals on this
        ''' instance's values. The nested time setting is created so that Copy and Equals can reach
        ''' it on a new instance.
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
            ' Starts at "NormalReference" instead of empty, so both a new instance and one read
            ' from XML without this element carry that text.
            myReportPrintContents = ReportPrintContents_Normal
        End Sub

        ''' <summary>
        ''' The thirteen string properties are immutable and can be shared; only OutputTimeSetting
        ''' needs its own Copy to keep the two instances independent.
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
        ''' objInfo must not be Nothing. Strings are compared with ordinal String.Equals, so
        ''' "NormalReference" and "normalreference" differ. OutputTimeSetting is compared after
        ''' FeedTray, and ReportPrintContents comes last.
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
                ' Raises NullReferenceException if this instance's OutputTimeSetting is Nothing; a
                ' Nothing on objInfo's side is left to COutputTimeSetting.Equals.
                If OutputTimeSetting.Equals(.OutputTimeSetting) = False Then Return False
                If ReportPrintContents.Equals(.ReportPrintContents) = False Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
