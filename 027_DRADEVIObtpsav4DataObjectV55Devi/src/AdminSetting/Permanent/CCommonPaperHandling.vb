' Groups the permanent common paper-handling settings: six plain string settings and four nested
' Parameter objects, all kept in private fields and read or replaced through properties that do no
' validation. Copy builds a new instance and fills it member by member, and Equals compares the
' same ten members in declaration order, returning False at the first mismatch. Both methods
' depend on every field being non-Nothing, which the field initializers ensure for a new instance.
Namespace AdminSetting.Permanent

    Public Class CCommonPaperHandling
#Region "  >>> Field  "

        ''' <summary>
        ''' Object-typed settings are constructed up front so that Copy and Equals can call into
        ''' them on a new instance without a null check. Assigning Nothing through one of these
        ''' properties makes those calls throw.
        ''' </summary>
        Private myAutoTraySelect As New Parameter.CAutoTraySelect
        ''' <summary>
        ''' String settings start as empty strings, not Nothing, so Equals can call String.Equals on
        ''' them. The setters accept any text, including Nothing, without checking it against the
        ''' kind named in the trailing comment.
        ''' </summary>
        Private myTrayUnmatch As String = ""    ' Common:Tray
        Private myListPrintTray As String = ""    ' Common:Tray
        Private myReceivePrint As New Parameter.CReceivePrint
        Private myJobOffset As String = ""    ' Common:OnOff
        Private myControlPrintJobWhenCopying As String = ""    ' Common:ControlPrintJobWhenCopying
        Private myOutputTrayPriority As New Parameter.COutputTrayPriority
        Private myFinisherWaring As String = ""    ' Common:OnOff
        Private myPrintBlankPage As String = ""    ' Common:PrintBlankPage
        Private myBinSetting As New Parameter.CBinSetting

#End Region

#Region "  >>> Propaty  "

        Public Property AutoTraySelect() As Parameter.CAutoTraySelect
            Get
                Return Me.myAutoTraySelect
            End Get
            Set(ByVal Value As Parameter.CAutoTraySelect)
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

        Public Property ReceivePrint() As Parameter.CReceivePrint
            Get
                Return Me.myReceivePrint
            End Get
            Set(ByVal Value As Parameter.CReceivePrint)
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

        Public Property OutputTrayPriority() As Parameter.COutputTrayPriority
            Get
                Return Me.myOutputTrayPriority
            End Get
            Set(ByVal Value As Parameter.COutputTrayPriority)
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

        Public Property BinSetting() As Parameter.CBinSetting
            Get
                Return Me.myBinSetting
            End Get
            Set(ByVal Value As Parameter.CBinSetting)
                Me.myBinSetting = Value
            End Set
        End Property


#End Region

#Region "  >>> Method  "

        Public Function Copy() As CCommonPaperHandling
            ' Starts from a fresh instance, so any member not assigned below keeps its constructor
            ' default rather than this instance's value. A new field must be added here and in
            ' Equals as well.
            Dim packClone As New CCommonPaperHandling

            With packClone
                ' Nested settings go through their own Copy instead of being assigned by
                ' reference. The strings below are assigned directly, which is enough because .NET
                ' strings are immutable.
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

            Return packClone

        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because its members are read without a guard. A string
        ''' member that is Nothing on this side throws, since its Equals is called on it. Nested
        ''' members decide equality through their own Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            Dim CommoninfoDest As CCommonPaperHandling = objInfo

            If Me.AutoTraySelect.Equals(CommoninfoDest.AutoTraySelect) = False Then Return False
            ' String.Equals here is ordinal and case-sensitive, so "On" against "on" returns
            ' False. A Nothing on the other side simply compares unequal.
            If Me.TrayUnmatch.Equals(CommoninfoDest.TrayUnmatch) = False Then Return False
            If Me.ListPrintTray.Equals(CommoninfoDest.ListPrintTray) = False Then Return False
            If Me.ReceivePrint.Equals(CommoninfoDest.ReceivePrint) = False Then Return False
            If Me.JobOffset.Equals(CommoninfoDest.JobOffset) = False Then Return False
            If Me.ControlPrintJobWhenCopying.Equals(CommoninfoDest.ControlPrintJobWhenCopying) = False Then Return False
            If Me.OutputTrayPriority.Equals(CommoninfoDest.OutputTrayPriority) = False Then Return False
            If Me.FinisherWaring.Equals(CommoninfoDest.FinisherWaring) = False Then Return False
            If Me.PrintBlankPage.Equals(CommoninfoDest.PrintBlankPage) = False Then Return False
            If Me.BinSetting.Equals(CommoninfoDest.BinSetting) = False Then Return False

            Return True

        End Function

#End Region

    End Class
End Namespace
