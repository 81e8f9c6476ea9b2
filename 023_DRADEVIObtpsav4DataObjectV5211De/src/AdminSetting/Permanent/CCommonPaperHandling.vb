' Groups paper-handling settings: six string settings plus four nested parameter objects for tray
' selection, receive printing, output tray priority and bin setting. Strings default to empty and
' nested objects to new instances, so a fresh object can be copied and compared straight away.
' Copy duplicates strings directly and passes each nested object through its own Copy. Equals
' walks the ten values in declaration order and returns False at the first difference.
Namespace AdminSetting.Permanent
Public Class CCommonPaperHandling
#Region "Properties"
    ''' <summary>
    ''' Each nested parameter starts as a new instance, not Nothing. Copy and Equals call methods on
    ''' it without a null check.
    ''' </summary>
    Private myAutoTraySelect As New Parameter.CAutoTraySelect
    Public Property AutoTraySelect() As Parameter.CAutoTraySelect
        Get
            Return myAutoTraySelect
        End Get
        Set(ByVal Value As Parameter.CAutoTraySelect)
            myAutoTraySelect = Value
        End Set
    End Property
    ''' <summary>
    ''' Empty string, not Nothing, so String.Equals in Equals can be called on a fresh object.
    ''' </summary>
    Private myTrayUnmatch As String = ""
    Public Property TrayUnmatch() As String
        Get
            Return myTrayUnmatch
        End Get
        Set(ByVal Value As String)
            myTrayUnmatch = Value
        End Set
    End Property
    Private myListPrintTray As String = ""
    Public Property ListPrintTray() As String
        Get
            Return myListPrintTray
        End Get
        Set(ByVal Value As String)
            myListPrintTray = Value
        End Set
    End Property
    Private myReceivePrint As New Parameter.CReceivePrint
    Public Property ReceivePrint() As Parameter.CReceivePrint
        Get
            Return myReceivePrint
        End Get
        Set(ByVal Value As Parameter.CReceivePrint)
            myReceivePrint = Value
        End Set
    End Property
    Private myJobOffset As String = ""
    Public Property JobOffset() As String
        Get
            Return myJobOffset
        End Get
        Set(ByVal Value As String)
            myJobOffset = Value
        End Set
    End Property
    Private myControlPrintJobWhenCopying As String = ""
    Public Property ControlPrintJobWhenCopying() As String
        Get
            Return myControlPrintJobWhenCopying
        End Get
        Set(ByVal Value As String)
            myControlPrintJobWhenCopying = Value
        End Set
    End Property
    Private myOutputTrayPriority As New Parameter.COutputTrayPriority
    Public Property OutputTrayPriority() As Parameter.COutputTrayPriority
        Get
            Return myOutputTrayPriority
        End Get
        Set(ByVal Value As Parameter.COutputTrayPriority)
            myOutputTrayPriority = Value
        End Set
    End Property
    Private myFinisherWaring As String = ""
    Public Property FinisherWaring() As String
        Get
            Return myFinisherWaring
        End Get
        Set(ByVal Value As String)
            myFinisherWaring = Value
        End Set
    End Property
    Private myPrintBlankPage As String = ""
    Public Property PrintBlankPage() As String
        Get
            Return myPrintBlankPage
        End Get
        Set(ByVal Value As String)
            myPrintBlankPage = Value
        End Set
    End Property
    Private myBinSetting As New Parameter.CBinSetting
    Public Property BinSetting() As Parameter.CBinSetting
        Get
            Return myBinSetting
        End Get
        Set(ByVal Value As Parameter.CBinSetting)
            myBinSetting = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New()
    End Sub
#End Region

#Region "Copy"
    Public Overloads Function Copy() As CCommonPaperHandling
        Dim objInfo As New CCommonPaperHandling()

        With objInfo
            ' Nested objects go through their own Copy rather than sharing the reference; plain
            ' strings can be assigned directly because .NET strings are immutable.
            .AutoTraySelect = AutoTraySelect.Copy()
            .TrayUnmatch = TrayUnmatch
            .ListPrintTray = ListPrintTray
            .ReceivePrint = ReceivePrint.Copy()
            .JobOffset = JobOffset
            .ControlPrintJobWhenCopying = ControlPrintJobWhenCopying
            .OutputTrayPriority = OutputTrayPriority.Copy()
            .FinisherWaring = FinisherWaring
            .PrintBlankPage = PrintBlankPage
            .BinSetting = BinSetting.Copy()
        End With

        Return objInfo
    End Function
#End Region

#Region "Equal"
    ''' <summary>
    ''' objInfo must not be Nothing, and none of this object's ten values may be Nothing, since
    ''' Equals is called on each one.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
        With objInfo
            ' Nested objects are compared with their own Equals; the string fields below use
            ' ordinal, case-sensitive String.Equals.
            If Not AutoTraySelect.Equals(.AutoTraySelect) Then Return False
            If Not TrayUnmatch.Equals(.TrayUnmatch) Then Return False
            If Not ListPrintTray.Equals(.ListPrintTray) Then Return False
            If Not ReceivePrint.Equals(.ReceivePrint) Then Return False
            If Not JobOffset.Equals(.JobOffset) Then Return False
            If Not ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) Then Return False
            If Not OutputTrayPriority.Equals(.OutputTrayPriority) Then Return False
            If Not FinisherWaring.Equals(.FinisherWaring) Then Return False
            If Not PrintBlankPage.Equals(.PrintBlankPage) Then Return False
            ' The last check; reaching the Return below means all ten values matched.
            If Not BinSetting.Equals(.BinSetting) Then Return False
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
