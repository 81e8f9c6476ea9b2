Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>Paper Handling Permanent</summary>
    Public Class CCommonPaperHandling
        ''' <summary>Auto Tray Select</summary>
        Private myAutoTraySelect As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CAutoTraySelect
        ''' <summary>Tray Unmatch</summary>
        Private myTrayUnmatch As String = ""
        ''' <summary>List Print Tray</summary>
        Private myListPrintTray As String = ""
        ''' <summary>Receive Print</summary>
        Private myReceivePrint As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReceivePrint
        ''' <summary>Job Offset</summary>
        Private myJobOffset As String = ""
        ''' <summary>Control Print Job When Copying</summary>
        Private myControlPrintJobWhenCopying As String = ""
        ''' <summary>Output Tray Priority</summary>
        Private myOutputTrayPriority As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
        ''' <summary>Finisher Waring</summary>
        Private myFinisherWaring As String = ""
        ''' <summary>Print Blank Page</summary>
        Private myPrintBlankPage As String = ""
        ''' <summary>Bin Setting</summary>
        Private myBinSetting As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CBinSetting

        ''' <summary>
        '''Set/get Auto Tray Select
        ''' </summary>
        ''' <value>Auto Tray Select</value>
        ''' <returns>Auto Tray Select</returns>
        Public Property AutoTraySelect() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CAutoTraySelect
            Get
                Return Me.myAutoTraySelect
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CAutoTraySelect)
                ' Stores the caller's instance as given, not a copy, so later edits by the caller
                ' show up here. Copy and Equals both call into this object, so setting it to
                ' Nothing makes them throw.
                Me.myAutoTraySelect = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Tray Unmatch
        ''' </summary>
        ''' <value>Tray Unmatch</value>
        ''' <returns>Tray Unmatch</returns>
        Public Property TrayUnmatch() As String
            Get
                Return Me.myTrayUnmatch
            End Get
            Set(ByVal value As String)
                ' Any text is stored as given, including Nothing; no format or range check is made
                ' here.
                Me.myTrayUnmatch = value
            End Set
        End Property
        ''' <summary>
        '''Set/get List Print Tray
        ''' </summary>
        ''' <value>List Print Tray</value>
        ''' <returns>List Print Tray</returns>
        Public Property ListPrintTray() As String
            Get
                Return Me.myListPrintTray
            End Get
            Set(ByVal value As String)
                Me.myListPrintTray = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Receive Print
        ''' </summary>
        ''' <value>Receive Print</value>
        ''' <returns>Receive Print</returns>
        Public Property ReceivePrint() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReceivePrint
            Get
                Return Me.myReceivePrint
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReceivePrint)
                Me.myReceivePrint = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Job Offset
        ''' </summary>
        ''' <value>Job Offset</value>
        ''' <returns>Job Offset</returns>
        Public Property JobOffset() As String
            Get
                Return Me.myJobOffset
            End Get
            Set(ByVal value As String)
                Me.myJobOffset = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Control Print Job When Copying
        ''' </summary>
        ''' <value>Control Print Job When Copying</value>
        ''' <returns>Control Print Job When Copying</returns>
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return Me.myControlPrintJobWhenCopying
            End Get
            Set(ByVal value As String)
                Me.myControlPrintJobWhenCopying = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Output Tray Priority
        ''' </summary>
        ''' <value>Output Tray Priority</value>
        ''' <returns>Output Tray Priority</returns>
        Public Property OutputTrayPriority() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
            Get
                Return Me.myOutputTrayPriority
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority)
                Me.myOutputTrayPriority = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Finisher Waring
        ''' </summary>
        ''' <value>Finisher Waring</value>
        ''' <returns>Finisher Waring</returns>
        Public Property FinisherWaring() As String
            Get
                Return Me.myFinisherWaring
            End Get
            Set(ByVal value As String)
                Me.myFinisherWaring = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Print Blank Page
        ''' </summary>
        ''' <value>Print Blank Page</value>
        ''' <returns>Print Blank Page</returns>
        Public Property PrintBlankPage() As String
            Get
                Return Me.myPrintBlankPage
            End Get
            Set(ByVal value As String)
                Me.myPrintBlankPage = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Bin Setting
        ''' </summary>
        ''' <value>Bin Setting</value>
        ''' <returns>Bin Setting</returns>
        Public Property BinSetting() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CBinSetting
            Get
                Return Me.myBinSetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CBinSetting)
                Me.myBinSetting = value
            End Set
        End Property
        ''' <summary>
        '''Copy this instance and generates a new instance of the same class.
        ''' </summary>
        ''' <returns>class instance</returns>
        Public Function Copy() As CCommonPaperHandling
            ' The new instance starts with its own default nested objects, which the assignments
            ' below replace.
            Dim tmpCCommonPaperHandling As New CCommonPaperHandling
            With tmpCCommonPaperHandling
                ' Nested settings go through their own Copy rather than being assigned by
                ' reference. Strings are assigned directly because .NET strings are immutable and
                ' sharing one is harmless.
                .AutoTraySelect = Me.AutoTraySelect.Copy()
                .TrayUnmatch = Me.TrayUnmatch
                .ListPrintTray = Me.ListPrintTray
                .ReceivePrint = Me.ReceivePrint.Copy()
                .JobOffset = Me.JobOffset
                .ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
                .OutputTrayPriority = Me.OutputTrayPriority.Copy()
                .FinisherWaring = Me.FinisherWaring
                .PrintBlankPage = Me.PrintBlankPage
                ' A field added to this class has to be added here and in Equals too. Otherwise a
                ' copy drops it back to its default, and equality ignores it.
                .BinSetting = Me.BinSetting.Copy()
            End With
            Return tmpCCommonPaperHandling
        End Function
        ''' <summary>
        '''Compare the information of the specified class 
        '''whether those are same or not. 
        ''' </summary>
        ''' <param name="objInfo">class instance</param>
        ''' <returns>True:equal False:not equal</returns>
        Public Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            ' objInfo must not be Nothing, because reading its members inside With throws
            ' NullReferenceException. This overloads rather than overrides Object.Equals, so a
            ' call made through an Object reference compares references instead.
            With objInfo
                ' Fields are checked in declaration order, and the first mismatch returns False.
                ' Changing the order changes only how soon a difference is found, not the result.
                If Me.AutoTraySelect.Equals(.AutoTraySelect) = False Then Return False
                ' String.Equals is ordinal and case-sensitive, so "On" and "on" count as
                ' different. If this side is Nothing the call throws; if only the other side is
                ' Nothing the result is False.
                If Me.TrayUnmatch.Equals(.TrayUnmatch) = False Then Return False
                If Me.ListPrintTray.Equals(.ListPrintTray) = False Then Return False
                If Me.ReceivePrint.Equals(.ReceivePrint) = False Then Return False
                If Me.JobOffset.Equals(.JobOffset) = False Then Return False
                If Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) = False Then Return False
                If Me.OutputTrayPriority.Equals(.OutputTrayPriority) = False Then Return False
                If Me.FinisherWaring.Equals(.FinisherWaring) = False Then Return False
                If Me.PrintBlankPage.Equals(.PrintBlankPage) = False Then Return False
                If Me.BinSetting.Equals(.BinSetting) = False Then Return False
            End With
            ' Reached only when every field, nested ones included, matched.
            Return True
        End Function
    End Class
End Namespace
