Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Send Receive Setting of PermanentDataSet [Device Information]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSendReceiveMode

        ''' <summary>
        ''' All settings except PaperSelect and BoxError are text. Those two are nested records
        ''' created in the constructor.
        ''' </summary>
        Private mySendMode As String
        Private myReceiveMode As String
        Private myReceive2in1 As String
        Private myOutputTray As String
        Private myPowerSave As String
        Private myInchPaper As String
        Private myPaperSelect As CPaperSelect
        Private myMinimumMagnification As String
        Private myPageSplit As String
        Private myFeedTray As String
        Private myDeleteAfterPolling As String
        Private myCopies As String
        Private myRefuse As String
        Private myDuplexPrint As String
        Private myBoxError As CBoxError
        Private myAddressCheckDisplay As String
        Private myProhibitMultiSend As String                  ' <Prohibit MultiSend>
        Private myReceivePrintPermission As String

        ''' <summary>
        ''' These are the only two values the boolean setter writes to ReceivePrintPermission. The
        ''' constructor defaults to All, but IsReceivePrintPermissionAll turns an empty value into
        ''' BlackOnly.
        ''' </summary>
        Public Const ReceivePrintPermission_All As String = "All"
        Public Const ReceivePrintPermission_BlackOnly As String = "BlackOnly"

        Public Property SendMode() As String
            Get
                Return Me.mySendMode
            End Get
            Set(ByVal value As String)
                Me.mySendMode = value
            End Set
        End Property

        Public Property ReceiveMode() As String
            Get
                Return Me.myReceiveMode
            End Get
            Set(ByVal value As String)
                Me.myReceiveMode = value
            End Set
        End Property

        Public Property Receive2in1() As String
            Get
                Return Me.myReceive2in1
            End Get
            Set(ByVal value As String)
                Me.myReceive2in1 = value
            End Set
        End Property

        Public Property OutputTray() As String
            Get
                Return Me.myOutputTray
            End Get
            Set(ByVal value As String)
                Me.myOutputTray = value
            End Set
        End Property

        Public Property PowerSave() As String
            Get
                Return Me.myPowerSave
            End Get
            Set(ByVal value As String)
                Me.myPowerSave = value
            End Set
        End Property

        Public Property InchPaper() As String
            Get
                Return Me.myInchPaper
            End Get
            Set(ByVal value As String)
                Me.myInchPaper = value
            End Set
        End Property

        Public Property PaperSelect() As CPaperSelect
            Get
                Return Me.myPaperSelect
            End Get
            Set(ByVal value As CPaperSelect)
                Me.myPaperSelect = value
            End Set
        End Property

        Public Property MinimumMagnification() As String
            Get
                Return Me.myMinimumMagnification
            End Get
            Set(ByVal value As String)
                Me.myMinimumMagnification = value
            End Set
        End Property

        Public Property PageSplit() As String
            Get
                Return Me.myPageSplit
            End Get
            Set(ByVal value As String)
                Me.myPageSplit = value
            End Set
        End Property

        Public Property FeedTray() As String
            Get
                Return Me.myFeedTray
            End Get
            Set(ByVal value As String)
                Me.myFeedTray = value
            End Set
        End Property

        Public Property DeleteAfterPolling() As String
            Get
                Return Me.myDeleteAfterPolling
            End Get
            Set(ByVal value As String)
                Me.myDeleteAfterPolling = value
            End Set
        End Property

        Public Property Copies() As String
            Get
                Return Me.myCopies
            End Get
            Set(ByVal value As String)
                Me.myCopies = value
            End Set
        End Property

        Public Property Refuse() As String
            Get
                Return Me.myRefuse
            End Get
            Set(ByVal value As String)
                Me.myRefuse = value
            End Set
        End Property

        Public Property DuplexPrint() As String
            Get
                Return Me.myDuplexPrint
            End Get
            Set(ByVal value As String)
                Me.myDuplexPrint = value
            End Set
        End Property

        Public Property BoxError() As CBoxError
            Get
                Return Me.myBoxError
            End Get
            Set(ByVal value As CBoxError)
                Me.myBoxError = value
            End Set
        End Property

        Public Property AddressCheckDisplay() As String
            Get
                Return Me.myAddressCheckDisplay
            End Get
            Set(ByVal value As String)
                Me.myAddressCheckDisplay = value
            End Set
        End Property

        ' <Prohibit MultiSend> Start
        Public Property ProhibitMultiSend() As String
            Get
                Return Me.myProhibitMultiSend
            End Get
            Set(ByVal value As String)
                Me.myProhibitMultiSend = value
            End Set
        End Property
        ' <Prohibit MultiSend> End

        Public Property ReceivePrintPermission() As String
            Get
                Return Me.myReceivePrintPermission
            End Get
            Set(ByVal value As String)
                Me.myReceivePrintPermission = value
            End Set
        End Property

        ''' <summary>
        ''' Every string starts as "" and both nested records are created, so Copy and Equals can
        ''' dereference every field. Setting any field to Nothing later makes those calls throw.
        ''' </summary>
        Public Sub New()
            mySendMode = ""
            myReceiveMode = ""
            myReceive2in1 = ""
            myOutputTray = ""
            myPowerSave = ""
            myInchPaper = ""
            myPaperSelect = New CPaperSelect()
            myMinimumMagnification = ""
            myPageSplit = ""
            myFeedTray = ""
            myDeleteAfterPolling = ""
            myCopies = ""
            myRefuse = ""
            myDuplexPrint = ""
            myBoxError = New CBoxError()
            myAddressCheckDisplay = ""
            myProhibitMultiSend = ""                             ' <Prohibit MultiSend>
            ' This is the only field with a non-empty default.
            myReceivePrintPermission = ReceivePrintPermission_All
        End Sub

        Public Function Copy() As CSendReceiveMode
            Dim objNew As New CSendReceiveMode
            With objNew
                ' Copies straight from the fields. The nested records are duplicated through their
                ' own Copy; the strings are shared, which is independent because strings are
                ' immutable.
                .SendMode = mySendMode
                .ReceiveMode = myReceiveMode
                .Receive2in1 = myReceive2in1
                .OutputTray = myOutputTray
                .PowerSave = myPowerSave
                .InchPaper = myInchPaper
                .PaperSelect = myPaperSelect.Copy
                .MinimumMagnification = myMinimumMagnification
                .PageSplit = myPageSplit
                .FeedTray = myFeedTray
                .DeleteAfterPolling = myDeleteAfterPolling
                .Copies = myCopies
                .Refuse = myRefuse
                .DuplexPrint = myDuplexPrint
                .BoxError = myBoxError.Copy
                .AddressCheckDisplay = myAddressCheckDisplay
                .ProhibitMultiSend = myProhibitMultiSend           ' <Prohibit MultiSend>
                .ReceivePrintPermission = myReceivePrintPermission
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Adding a field means updating the field list, the constructor, Copy and this method
        ''' together. Otherwise copies and comparisons leave the field out.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSendReceiveMode) As Boolean
            With objInfo
                ' Fields are compared ordinally in turn, and the method returns at the first
                ' difference. objInfo must not be Nothing.
                If (Not SendMode.Equals(.SendMode)) Then Return False
                If (Not ReceiveMode.Equals(.ReceiveMode)) Then Return False
                If (Not Receive2in1.Equals(.Receive2in1)) Then Return False
                If (Not OutputTray.Equals(.OutputTray)) Then Return False
                If (Not PowerSave.Equals(.PowerSave)) Then Return False
                If (Not InchPaper.Equals(.InchPaper)) Then Return False
                If (Not PaperSelect.Equals(.PaperSelect)) Then Return False
                If (Not MinimumMagnification.Equals(.MinimumMagnification)) Then Return False
                If (Not PageSplit.Equals(.PageSplit)) Then Return False
                If (Not FeedTray.Equals(.FeedTray)) Then Return False
                If (Not DeleteAfterPolling.Equals(.DeleteAfterPolling)) Then Return False
                If (Not Copies.Equals(.Copies)) Then Return False
                If (Not Refuse.Equals(.Refuse)) Then Return False
                If (Not DuplexPrint.Equals(.DuplexPrint)) Then Return False
                If (Not BoxError.Equals(.BoxError)) Then Return False
                If (Not AddressCheckDisplay.Equals(.AddressCheckDisplay)) Then Return False
                If (Not ProhibitMultiSend.Equals(.ProhibitMultiSend)) Then Return False      ' <Prohibit MultiSend>
                If (Not ReceivePrintPermission.Equals(.ReceivePrintPermission)) Then Return False
            End With

            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsReceivePrintPermissionAll() As Boolean
            Get
                ' Reading rewrites an empty or Nothing value to BlackOnly, not to the constructor
                ' default All. A record holding an empty value therefore reads as black-only and
                ' is stored that way afterwards.
                If String.IsNullOrEmpty(myReceivePrintPermission) Then
                    myReceivePrintPermission = ReceivePrintPermission_BlackOnly
                End If

                ' Any text other than the exact text "All" reads as False.
                If myReceivePrintPermission.Equals(ReceivePrintPermission_All) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myReceivePrintPermission = ReceivePrintPermission_All
                Else
                    myReceivePrintPermission = ReceivePrintPermission_BlackOnly
                End If
            End Set
        End Property
    End Class
End Namespace
