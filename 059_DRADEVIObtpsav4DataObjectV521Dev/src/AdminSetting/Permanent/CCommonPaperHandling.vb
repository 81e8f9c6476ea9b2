' Groups the common paper-handling settings: string options such as TrayUnmatch, JobOffset and
' PrintBlankPage, and the nested CAutoTraySelect, CReceivePrint, COutputTrayPriority and
' CBinSetting objects. Copy duplicates the nested objects through their own Copy and reuses the
' immutable strings. Equals walks the same ten properties in declaration order and stops at the
' first difference, so a new property needs a line in both methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CCommonPaperHandling
        ''' <summary>
        ''' Nested settings are created with the instance, so a fresh object can be copied or
        ''' compared without first assigning them.
        ''' </summary>
        Dim myAutoTraySelect As New CAutoTraySelect
        ''' <summary>
        ''' String fields start as "" rather than Nothing, which lets Equals call .Equals on them
        ''' without a Nothing check; assigning Nothing through a setter removes that protection.
        ''' </summary>
        Dim myTrayUnmatch As String = ""
        Dim myListPrintTray As String = ""
        Dim myReceivePrint As New CReceivePrint
        Dim myJobOffset As String = ""
        Dim myControlPrintJobWhenCopying As String = ""
        Dim myOutputTrayPriority As New COutputTrayPriority
        Dim myFinisherWaring As String = ""
        Dim myPrintBlankPage As String = ""
        Dim myBinSetting As New CBinSetting

        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                Return Me.myAutoTraySelect
            End Get
            Set(ByVal Value As CAutoTraySelect)
                Me.myAutoTraySelect = Value
            End Set
        End Property
        Public Property TrayUnmatch() As String
            Get
                Return Me.myTrayUnmatch
            End Get
            Set(ByVal Value As String)
                Me.myTrayUnmatch = Value
            End Set
        End Property
        Public Property ListPrintTray() As String
            Get
                Return Me.myListPrintTray
            End Get
            Set(ByVal Value As String)
                Me.myListPrintTray = Value
            End Set
        End Property
        Public Property ReceivePrint() As CReceivePrint
            Get
                Return Me.myReceivePrint
            End Get
            Set(ByVal Value As CReceivePrint)
                Me.myReceivePrint = Value
            End Set
        End Property
        Public Property JobOffset() As String
            Get
                Return Me.myJobOffset
            End Get
            Set(ByVal Value As String)
                Me.myJobOffset = Value
            End Set
        End Property
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return Me.myControlPrintJobWhenCopying
            End Get
            Set(ByVal Value As String)
                Me.myControlPrintJobWhenCopying = Value
            End Set
        End Property
        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                Return Me.myOutputTrayPriority
            End Get
            Set(ByVal Value As COutputTrayPriority)
                Me.myOutputTrayPriority = Value
            End Set
        End Property
        Public Property FinisherWaring() As String
            Get
                Return Me.myFinisherWaring
            End Get
            Set(ByVal Value As String)
                Me.myFinisherWaring = Value
            End Set
        End Property
        Public Property PrintBlankPage() As String
            Get
                Return Me.myPrintBlankPage
            End Get
            Set(ByVal Value As String)
                Me.myPrintBlankPage = Value
            End Set
        End Property
        Public Property BinSetting() As CBinSetting
            Get
                Return Me.myBinSetting
            End Get
            Set(ByVal value As CBinSetting)
                Me.myBinSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Each nested Copy is called on this instance's field value, so a nested property set to
        ''' Nothing makes Copy throw NullReferenceException.
        ''' </summary>
        Public Function Copy() As CCommonPaperHandling
            Dim ret As New CCommonPaperHandling
            With ret
                .AutoTraySelect = Me.AutoTraySelect.Copy()
                .TrayUnmatch = Me.TrayUnmatch
                .ListPrintTray = Me.ListPrintTray
                .ReceivePrint = Me.ReceivePrint.Copy()
                .JobOffset = Me.JobOffset
                .ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
                .OutputTrayPriority = Me.OutputTrayPriority.Copy()
                .FinisherWaring = Me.FinisherWaring
                .PrintBlankPage = Me.PrintBlankPage
                ' Copy without parentheses is an ordinary call in Visual Basic, the same as
                ' BinSetting.Copy().
                .BinSetting = Me.BinSetting.Copy
            End With
            Return (ret)
        End Function
        ''' <summary>
        ''' String checks use instance String.Equals, so they are ordinal and case-sensitive, while
        ''' the nested checks rely on each type's own Equals. The argument must not be Nothing,
        ''' because With objInfo dereferences it on the first check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            With objInfo
                If Not Me.AutoTraySelect.Equals(.AutoTraySelect) Then Return (False)
                If Not Me.TrayUnmatch.Equals(.TrayUnmatch) Then Return (False)
                If Not Me.ListPrintTray.Equals(.ListPrintTray) Then Return (False)
                If Not Me.ReceivePrint.Equals(.ReceivePrint) Then Return (False)
                If Not Me.JobOffset.Equals(.JobOffset) Then Return (False)
                If Not Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) Then Return (False)
                If Not Me.OutputTrayPriority.Equals(.OutputTrayPriority) Then Return (False)
                If Not Me.FinisherWaring.Equals(.FinisherWaring) Then Return (False)
                If Not Me.PrintBlankPage.Equals(.PrintBlankPage) Then Return (False)
                If Not Me.BinSetting.Equals(.BinSetting) Then Return (False)
            End With
            Return (True)
        End Function
    End Class
End Namespace
