Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Auto paper select (Common with paper setting auto tray select)
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class CCommonPaperHandling

#Region " Member Variable "

        ''' <summary>
        ''' AutoTraySelect Object
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoTraySelect As CAutoTraySelect  ' Auto Tray Select

        ''' <summary>
        ''' Load Priority Tray
        ''' </summary>
        ''' <remarks></remarks>
        Private myTrayUnmatch As String ' Load Priority Tray

        ''' <summary>
        ''' ListPrintTray object
        ''' </summary>
        ''' <remarks></remarks>
        Private myListPrintTray As String ' List Print Tray

        ''' <summary>
        ''' ReceivePrint object
        ''' </summary>
        ''' <remarks></remarks>
        Private myReceivePrint As CReceivePrint ' RX Print

        ''' <summary>
        ''' JobOffset object
        ''' </summary>
        ''' <remarks></remarks>
        Private myJobOffset As String ' Job Offset

        ''' <summary>
        ''' ControlPrintJobWhenCopying object
        ''' </summary>
        ''' <remarks></remarks>
        Private myControlPrintJobWhenCopying As String ' Control Print job when copying

        ''' <summary>
        ''' OutputTrayPriority object
        ''' </summary>
        ''' <remarks></remarks>
        Private myOutputTrayPriority As COutputTrayPriority

        ''' <summary>
        ''' Show the warning information
        ''' </summary>
        ''' <remarks></remarks>
        Private myFinisherWaring As String

        ''' <summary>
        ''' Set the print blank mode
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrintBlankPage As String

        ''' <summary>
        ''' BinSetting object
        ''' </summary>
        ''' <remarks></remarks>
        Private myBinSetting As CBinSetting

#End Region

#Region " Property "

        ''' <summary>
        ''' AutoTraySelect Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                Return Me.myAutoTraySelect
            End Get
            Set(ByVal Value As CAutoTraySelect)
                Me.myAutoTraySelect = Value
            End Set
        End Property

        ''' <summary>
        ''' TrayUnmatch Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrayUnmatch() As String
            Get
                Return Me.myTrayUnmatch
            End Get
            Set(ByVal Value As String)
                Me.myTrayUnmatch = Value
            End Set
        End Property

        ''' <summary>
        ''' ListPrintTray Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ListPrintTray() As String
            Get
                Return Me.myListPrintTray
            End Get
            Set(ByVal Value As String)
                Me.myListPrintTray = Value
            End Set
        End Property

        ''' <summary>
        ''' ReceivePrint Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReceivePrint() As CReceivePrint
            Get
                Return Me.myReceivePrint
            End Get
            Set(ByVal Value As CReceivePrint)
                Me.myReceivePrint = Value
            End Set
        End Property

        ''' <summary>
        ''' JobOffset Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property JobOffset() As String
            Get
                Return Me.myJobOffset
            End Get
            Set(ByVal Value As String)
                Me.myJobOffset = Value
            End Set
        End Property

        ''' <summary>
        ''' ControlPrintJobWhenCopying Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return Me.myControlPrintJobWhenCopying
            End Get
            Set(ByVal Value As String)
                Me.myControlPrintJobWhenCopying = Value
            End Set
        End Property

        ''' <summary>
        ''' OutputTrayPriority Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                Return Me.myOutputTrayPriority
            End Get
            Set(ByVal Value As COutputTrayPriority)
                Me.myOutputTrayPriority = Value
            End Set
        End Property

        ''' <summary>
        ''' Finisher Waring Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FinisherWaring() As String
            Get
                Return Me.myFinisherWaring
            End Get
            Set(ByVal Value As String)
                Me.myFinisherWaring = Value
            End Set
        End Property

        ''' <summary>
        ''' Print Blank Page Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintBlankPage() As String
            Get
                Return Me.myPrintBlankPage
            End Get
            Set(ByVal Value As String)
                Me.myPrintBlankPage = Value
            End Set
        End Property

        ''' <summary>
        ''' BinSetting Property.
        ''' </summary>
        ''' <value>BinSetting Object</value>
        ''' <returns>BinSetting Object</returns>
        ''' <remarks></remarks>
        Public Property BinSetting() As CBinSetting
            Get
                Return Me.myBinSetting
            End Get
            Set(ByVal Value As CBinSetting)
                Me.myBinSetting = Value
            End Set
        End Property
#End Region

#Region " Constructor "

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Create instance for sub object.
            Me.myAutoTraySelect = New CAutoTraySelect
            ' Every string starts empty and every object part is created here. That lets Copy and
            ' Equals call members on each field without a Nothing check. Storing Nothing through a
            ' setter makes them throw for that field.
            Me.myTrayUnmatch = ""
            Me.myListPrintTray = ""
            Me.myReceivePrint = New CReceivePrint
            Me.myJobOffset = ""
            Me.myControlPrintJobWhenCopying = ""
            Me.myOutputTrayPriority = New COutputTrayPriority
            Me.myFinisherWaring = ""
            Me.myPrintBlankPage = ""
            Me.myBinSetting = New CBinSetting
        End Sub
#End Region

#Region " Copy Method "

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CCommonPaperHandling</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonPaperHandling
            ' The new instance's constructor defaults are all overwritten below.
            Dim myObj As New CCommonPaperHandling
            With myObj
                ' Object parts go through their own Copy. String fields are assigned directly,
                ' which is enough because strings are immutable.
                .AutoTraySelect = Me.AutoTraySelect.Copy()
                .TrayUnmatch = Me.TrayUnmatch
                .ListPrintTray = Me.ListPrintTray
                .ReceivePrint = Me.ReceivePrint.Copy()
                .JobOffset = Me.JobOffset
                .ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
                .OutputTrayPriority = Me.OutputTrayPriority.Copy()
                .FinisherWaring = Me.FinisherWaring
                .PrintBlankPage = Me.PrintBlankPage
                .BinSetting = Me.BinSetting.Copy()
            End With

            Return myObj
        End Function
#End Region

#Region " Equals Method "

        ''' <summary>
        ''' Use to compare this object with object from parameter.
        ''' </summary>
        ''' <param name="objInfo">Check object</param>
        ''' <returns>True if equal, False not equal</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            ' objInfo must not be Nothing, since every check reads its members. This is an
            ' Overloads, not an override, so it is chosen only when the argument is typed
            ' CCommonPaperHandling. Through an Object reference, the inherited reference
            ' comparison applies.
            Dim myObj As CCommonPaperHandling
            ' initialize value.
            myObj = objInfo
            ' compare all property from parameter object with current object. 
            With myObj
                ' Fields are compared in declaration order, and the first difference returns
                ' False. String.Equals is ordinal and case-sensitive, so "On" and "on" differ. A
                ' Nothing field on this object throws, while a Nothing field only on objInfo gives
                ' False.
                If Not Me.AutoTraySelect.Equals(.AutoTraySelect) Then Return False
                If Not Me.TrayUnmatch.Equals(.TrayUnmatch) Then Return False
                If Not Me.ListPrintTray.Equals(.ListPrintTray) Then Return False
                If Not Me.ReceivePrint.Equals(.ReceivePrint) Then Return False
                If Not Me.JobOffset.Equals(.JobOffset) Then Return False
                If Not Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) Then Return False
                If Not Me.OutputTrayPriority.Equals(.OutputTrayPriority) Then Return False
                If Not Me.FinisherWaring.Equals(.FinisherWaring) Then Return False
                If Not Me.PrintBlankPage.Equals(.PrintBlankPage) Then Return False
                ' A field added to the class needs a line here and one in Copy. A field left out
                ' of this list is ignored when comparing.
                If Not Me.BinSetting.Equals(.BinSetting) Then Return False
            End With

            myObj = Nothing
            Return True
        End Function
#End Region

    End Class
End Namespace
