' Holds the shared paper-handling settings: plain string codes, plus nested setting objects for
' auto tray selection, received printing, output tray priority and bins. The constructor gives
' every field a value, either an empty string or a new child object. Copy and Equals rely on that,
' because they read each property without a Nothing check. Copy builds a new instance and fills it
' property by property, asking each child for its own Copy. Equals walks the same properties in
' the same order and stops at the first difference. Adding a setting means changing the field,
' property, constructor, Copy and Equals together.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CCommonPaperHandling


#Region "Param Accessor"


        Private myAutoTraySelect As CAutoTraySelect

        ''' <summary>
        ''' String settings are stored as given. The class applies no validation, so any text, or
        ''' Nothing, can be assigned through the setter.
        ''' </summary>
        Private myTrayUnmatch As String

        Private myListPrintTray As String

        Private myReceivePrint As CReceivePrint

        Private myJobOffset As String

        Private myControlPrintJobWhenCopying As String

        '2013/07/05 "Output Tray Priority" is added for Framework ↓
        Private myOutputTrayPriority As COutputTrayPriority
        '2013/07/05 "Output Tray Priority" is added for Framework ↑

        Private myFinisherWaring As String

        Private myPrintBlankPage As String

        Private myBinSetting As CBinSetting

        ''' <summary>
        ''' Getters return the stored child reference, so changing the returned object also changes
        ''' this instance. Use Copy when an independent snapshot is needed.
        ''' </summary>
        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                Return myAutoTraySelect
            End Get
            Set(ByVal value As CAutoTraySelect)
                Me.myAutoTraySelect = value
            End Set
        End Property
        Public Property TrayUnmatch() As String
            Get
                Return myTrayUnmatch
            End Get
            Set(ByVal value As String)
                Me.myTrayUnmatch = value
            End Set
        End Property
        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(ByVal value As String)
                Me.myListPrintTray = value
            End Set
        End Property
        Public Property ReceivePrint() As CReceivePrint
            Get
                Return myReceivePrint
            End Get
            Set(ByVal value As CReceivePrint)
                Me.myReceivePrint = value
            End Set
        End Property
        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal value As String)
                Me.myJobOffset = value
            End Set
        End Property
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal value As String)
                Me.myControlPrintJobWhenCopying = value
            End Set
        End Property
        '2013/07/05 "Output Tray Priority" is added for Framework ↓
        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal value As COutputTrayPriority)
                Me.myOutputTrayPriority = value
            End Set
        End Property
        '2013/07/05 "Output Tray Priority" is added for Framework ↑
        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal value As String)
                Me.myFinisherWaring = value
            End Set
        End Property
        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal value As String)
                Me.myPrintBlankPage = value
            End Set
        End Property
        Public Property BinSetting() As CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(ByVal value As CBinSetting)
                Me.myBinSetting = value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Every field is set here, which keeps later Copy and Equals calls from hitting Nothing on
        ''' a freshly built instance.
        ''' </summary>
        Public Sub New()
            myAutoTraySelect = New CAutoTraySelect
            myTrayUnmatch = ""
            myListPrintTray = ""
            myReceivePrint = New CReceivePrint
            myJobOffset = ""
            myControlPrintJobWhenCopying = ""
            myOutputTrayPriority = New COutputTrayPriority
            myFinisherWaring = ""
            myPrintBlankPage = ""
            myBinSetting = New CBinSetting
        End Sub

#End Region


        ''**********************************************************************
        '' Method
        ''**********************************************************************


        ''' <summary>
        ''' Copy Function
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonPaperHandling
            ' The new instance's constructor creates its own children first, and the assignments
            ' below then replace them.
            Dim myICommonPaperHandling As New CCommonPaperHandling
            With myICommonPaperHandling
                ' The new object receives whatever CAutoTraySelect.Copy returns instead of this
                ' instance's reference.
                .AutoTraySelect = Me.AutoTraySelect.Copy()
                ' Strings are immutable, so passing the same reference keeps the copy independent.
                .TrayUnmatch = Me.TrayUnmatch
                .ListPrintTray = Me.ListPrintTray
                .ReceivePrint = Me.ReceivePrint.Copy()
                .JobOffset = Me.JobOffset
                .ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
                '2013/07/05 "Output Tray Priority" is added for Framework ↓
                .OutputTrayPriority = Me.OutputTrayPriority.Copy()
                '2013/07/05 "Output Tray Priority" is added for Framework ↑
                .FinisherWaring = Me.FinisherWaring
                .PrintBlankPage = Me.PrintBlankPage
                ' VB lets a parameterless function be called without parentheses, so this line
                ' still invokes BinSetting.Copy.
                .BinSetting = Me.BinSetting.Copy
            End With

            Return myICommonPaperHandling

        End Function

        ''' <summary>
        ''' equal for common paper handling
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean

            ' objInfo must not be Nothing. The Overloads keyword keeps Object.Equals(Object)
            ' visible, so a call whose argument is typed as Object uses that base comparison
            ' instead of this one.
            With objInfo
                ' Checks run in declaration order and return False at the first mismatch, so no
                ' later setting is examined once one differs.
                If Me.AutoTraySelect.Equals(.AutoTraySelect) = False Then Return False
                ' String.Equals compares ordinally and is case-sensitive, so "Upper" and "upper"
                ' differ, while two fresh instances that both hold "" match. A Nothing on
                ' objInfo's side gives False, but a Nothing on this side throws.
                If Me.TrayUnmatch.Equals(.TrayUnmatch) = False Then Return False
                If Me.ListPrintTray.Equals(.ListPrintTray) = False Then Return False
                If Me.ReceivePrint.Equals(.ReceivePrint) = False Then Return False
                If Me.JobOffset.Equals(.JobOffset) = False Then Return False
                If Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) = False Then Return False
                '2013/07/05 "Output Tray Priority" is added for Framework ↓
                If Me.OutputTrayPriority.Equals(.OutputTrayPriority) = False Then Return False
                '2013/07/05 "Output Tray Priority" is added for Framework ↑
                If Me.FinisherWaring.Equals(.FinisherWaring) = False Then Return False
                If Me.PrintBlankPage.Equals(.PrintBlankPage) = False Then Return False
                If Me.BinSetting.Equals(.BinSetting) = False Then Return False
            End With

            ' Reached only when every string and child comparison above matched.
            Return True

        End Function

    End Class
End Namespace
