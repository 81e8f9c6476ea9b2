Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' Serializable fax report settings. Copy gives an independent object, and Equals compares
	''' every value in a fixed order and stops at the first difference.
	''' </summary>
	<Serializable()> _
	Public Class CFaxPermanentReport

#Region "variable"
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
        ''' Created with the object because Copy and Equals call into it directly. It must not be
        ''' set to Nothing, or both methods throw.
        ''' </summary>
        Private myOutputTimeSetting As New COutputTimeSetting
        ''' <summary>
        ''' Starts as "NormalReference". The constants below are Private, so code outside this class
        ''' has to write these strings as literals.
        ''' </summary>
        Private myReportPrintContents As String = ReportPrintContents_Normal
        ''' <summary>
        ''' Starts as "Off". Referring to Common_Off before its declaration works because a Const is
        ''' fixed at compile time.
        ''' </summary>
        Private myJobNumberDisplay As String = Common_Off
        Private Const ReportPrintContents_Normal As String = "NormalReference"
        Private Const ReportPrintContents_User As String = "PriorityUserName"
        Private Const ReportPrintContents_Track As String = "PriorityTrackName"
#End Region

#Region "const"
		''' <summary>
		''' The exact strings IsJobNumberDisplay writes and matches. The match is case-sensitive, so
		''' "on" reads as off.
		''' </summary>
		Public Const Common_On As String = "On"
		Public Const Common_Off As String = "Off"

#End Region
#Region "Property"
		Public Property CommunicationList() As String
			Get
				Return myCommunicationList
			End Get
			Set(ByVal Value As String)
				myCommunicationList = Value
			End Set
		End Property

		Public Property Result() As String
			Get
				Return myResult
			End Get
			Set(ByVal Value As String)
				myResult = Value
			End Set
		End Property

		Public Property Sequential() As String
			Get
				Return mySequential
			End Get
			Set(ByVal Value As String)
				mySequential = Value
			End Set
		End Property

		Public Property TimerReserve() As String
			Get
				Return myTimerReserve
			End Get
			Set(ByVal Value As String)
				myTimerReserve = Value
			End Set
		End Property

		Public Property Confidential() As String
			Get
				Return myConfidential
			End Get
			Set(ByVal Value As String)
				myConfidential = Value
			End Set
		End Property

		Public Property Board() As String
			Get
				Return myBoard
			End Get
			Set(ByVal Value As String)
				myBoard = Value
			End Set
		End Property

		Public Property RelayResult() As String
			Get
				Return myRelayResult
			End Get
			Set(ByVal Value As String)
				myRelayResult = Value
			End Set
		End Property

		Public Property RelayAccept() As String
			Get
				Return myRelayAccept
			End Get
			Set(ByVal Value As String)
				myRelayAccept = Value
			End Set
		End Property

		Public Property PcFaxError() As String
			Get
				Return myPcFaxError
			End Get
			Set(ByVal Value As String)
				myPcFaxError = Value
			End Set
		End Property

		Public Property Broadcast() As String
			Get
				Return myBroadcast
			End Get
			Set(ByVal Value As String)
				myBroadcast = Value
			End Set
		End Property

		Public Property ShowSendResult() As String
			Get
				Return myShowSendResult
			End Get
			Set(ByVal Value As String)
				myShowSendResult = Value
			End Set
		End Property

		Public Property FeedTray() As String
			Get
				Return myFeedTray
			End Get
			Set(ByVal Value As String)
				myFeedTray = Value
			End Set
		End Property
        Public Property OutputTimeSetting() As COutputTimeSetting
            Get
                Return myOutputTimeSetting
            End Get
            Set(ByVal value As COutputTimeSetting)
                myOutputTimeSetting = value
            End Set
        End Property
        Public Property ReportPrintContents() As String
            Get
                Return myReportPrintContents
            End Get
            Set(ByVal value As String)
                myReportPrintContents = value
            End Set
        End Property
        Public Property JobNumberDisplay() As String
            Get
                Return myJobNumberDisplay
            End Get
            Set(ByVal value As String)
                myJobNumberDisplay = value
            End Set
        End Property


#End Region

#Region "New"
        ''' <summary>
        ''' Constructorメソッド
        ''' </summary>
        Public Sub New()
            ' These twelve fields have no initializer, so they are set to "" here. Equals calls
            ' .Equals on each one and would throw on Nothing.
            Me.myCommunicationList = ""
            Me.myResult = ""
            Me.mySequential = ""
            Me.myTimerReserve = ""
            Me.myConfidential = ""
            Me.myBoard = ""
            Me.myRelayResult = ""
            Me.myRelayAccept = ""
            Me.myPcFaxError = ""
            Me.myBroadcast = ""
            Me.myShowSendResult = ""
            Me.myFeedTray = ""
        End Sub
#End Region

#Region "COPY/Equals"
        ''' <summary>
        ''' 自身の内容をコピーした新しいインスタンスを生成する
        ''' </summary>
        Public Function Copy() As CFaxPermanentReport
            ' Strings are immutable, so assigning them is enough. Only OutputTimeSetting needs its
            ' own Copy to keep the two objects from sharing one instance.
            Dim objCopy As New CFaxPermanentReport()

            With objCopy
                .CommunicationList = Me.CommunicationList
                .Result = Me.Result
                .Sequential = Me.Sequential
                .TimerReserve = Me.TimerReserve
                .Confidential = Me.Confidential
                .Board = Me.Board
                .RelayResult = Me.RelayResult
                .RelayAccept = Me.RelayAccept
                .PcFaxError = Me.PcFaxError
                .Broadcast = Me.Broadcast
                .ShowSendResult = Me.ShowSendResult
                .FeedTray = Me.FeedTray
                .OutputTimeSetting = Me.OutputTimeSetting.Copy
                .ReportPrintContents = Me.ReportPrintContents
                .JobNumberDisplay = Me.JobNumberDisplay
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 値の比較を行う
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFaxPermanentReport) As Boolean
            ' objInfo must not be Nothing. String comparisons are ordinal and case-sensitive.
            With objInfo
                If Me.CommunicationList.Equals(.CommunicationList) = False Then
                    Return False
                End If
                If Me.Result.Equals(.Result) = False Then
                    Return False
                End If
                If Me.Sequential.Equals(.Sequential) = False Then
                    Return False
                End If
                If Me.TimerReserve.Equals(.TimerReserve) = False Then
                    Return False
                End If
                If Me.Confidential.Equals(.Confidential) = False Then
                    Return False
                End If
                If Me.Board.Equals(.Board) = False Then
                    Return False
                End If
                If Me.RelayResult.Equals(.RelayResult) = False Then
                    Return False
                End If
                If Me.RelayAccept.Equals(.RelayAccept) = False Then
                    Return False
                End If
                If Me.PcFaxError.Equals(.PcFaxError) = False Then
                    Return False
                End If
                If Me.Broadcast.Equals(.Broadcast) = False Then
                    Return False
                End If
                If Me.ShowSendResult.Equals(.ShowSendResult) = False Then
                    Return False
                End If
                If Me.FeedTray.Equals(.FeedTray) = False Then
                    Return False
                End If
                If Me.OutputTimeSetting.Equals(.OutputTimeSetting) = False Then
                    Return False
                End If
                If Me.ReportPrintContents.Equals(.ReportPrintContents) = False Then
                    Return False
                End If
                ' This compares the Boolean view, not the raw string. "" or Nothing equals "Off",
                ' and any text other than "On" counts as off. Reading the property also writes
                ' "Off" into an empty field on both objects.
                If Me.IsJobNumberDisplay.Equals(.IsJobNumberDisplay) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
        ''' <summary>
        ''' Kept out of XML, so only JobNumberDisplay is serialized. The getter changes the field
        ''' when it finds it empty.
        ''' </summary>
        <XmlIgnore()> Public Property IsJobNumberDisplay() As Boolean
            Get
                ' Example: if the field is Nothing, it becomes "Off" and the getter returns False.
                If String.IsNullOrEmpty(myJobNumberDisplay) Then
                    myJobNumberDisplay = Common_Off
                End If
                If myJobNumberDisplay.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myJobNumberDisplay = Common_On
                Else
                    myJobNumberDisplay = Common_Off
                End If
            End Set
        End Property
    End Class

End Namespace
