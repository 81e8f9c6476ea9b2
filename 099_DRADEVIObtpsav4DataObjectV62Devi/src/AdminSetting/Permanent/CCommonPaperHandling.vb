' Groups shared paper-handling settings: six string options and four nested Parameter objects for
' tray selection, receive print, output tray priority and bins. Copy and Equals list the ten
' settings in the same order, so a new setting must be added to the field, the property, Copy and
' Equals together or it is left out of duplication and comparison. Both methods call members on
' every field without checking for Nothing.
Namespace AdminSetting.Permanent

    Public Class CCommonPaperHandling

#Region "Field"

        ''' <summary>Auto Tray Select</summary>
        Private myAutoTraySelect As New Parameter.CAutoTraySelect

        ''' <summary>Tray Unmatch</summary>
        Private myTrayUnmatch As String = ""

        ''' <summary>List Print Tray</summary>
        Private myListPrintTray As String = ""

        ''' <summary>Receive Print</summary>
        Private myReceivePrint As New Parameter.CReceivePrint

        ''' <summary>Job Offset</summary>
        Private myJobOffset As String = ""

        ''' <summary>Control Printjob When Copying</summary>
        Private myControlPrintJobWhenCopying As String = ""

        ''' <summary>Output Tray Priority</summary>
        Private myOutputTrayPriority As New Parameter.COutputTrayPriority

        ''' <summary>Finisher Waring</summary>
        Private myFinisherWaring As String = ""

        ''' <summary>Print Blank Page</summary>
        Private myPrintBlankPage As String = ""

        ''' <summary>Bin Setting</summary>
        Private myBinSetting As New Parameter.CBinSetting
#End Region

#Region "Property"

        ''' <summary>Auto Tray Select</summary>
        Public Property AutoTraySelect() As Parameter.CAutoTraySelect
            Get
                ' Nested getters return the stored object itself, so changing AutoTraySelect's
                ' members through this property alters this instance; call Copy first to work on a
                ' separate object.
                Return myAutoTraySelect
            End Get
            Set(ByVal value As Parameter.CAutoTraySelect)
                ' Setters store whatever they are given, including Nothing, and the string options
                ' are not validated, so any text is accepted.
                myAutoTraySelect = value
            End Set
        End Property

        ''' <summary>Tray Unmatch</summary>
        Public Property TrayUnmatch() As String
            Get
                Return myTrayUnmatch
            End Get
            Set(ByVal value As String)
                myTrayUnmatch = value
            End Set
        End Property

        ''' <summary>List Print Tray</summary>
        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(ByVal value As String)
                myListPrintTray = value
            End Set
        End Property

        ''' <summary>Receive Print</summary>
        Public Property ReceivePrint() As Parameter.CReceivePrint
            Get
                Return myReceivePrint
            End Get
            Set(ByVal value As Parameter.CReceivePrint)
                myReceivePrint = value
            End Set
        End Property

        ''' <summary>Job Offset</summary>
        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal value As String)
                myJobOffset = value
            End Set
        End Property

        ''' <summary>Control Printjob When Copying</summary>
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal value As String)
                myControlPrintJobWhenCopying = value
            End Set
        End Property

        ''' <summary>Output Tray Priority</summary>
        Public Property OutputTrayPriority() As Parameter.COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal value As Parameter.COutputTrayPriority)
                myOutputTrayPriority = value
            End Set
        End Property

        ''' <summary>Finisher Waring</summary>
        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal value As String)
                myFinisherWaring = value
            End Set
        End Property

        ''' <summary>Print Blank Page</summary>
        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal value As String)
                myPrintBlankPage = value
            End Set
        End Property

        ''' <summary>Bin Setting</summary>
        Public Property BinSetting() As Parameter.CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(ByVal value As Parameter.CBinSetting)
                myBinSetting = value
            End Set
        End Property


#End Region

        ''' <summary>
        ''' Empty because the fields carry their defaults: every string starts as an empty string
        ''' and every nested object is a fresh instance, which is what lets Copy and Equals run on a
        ''' newly built object.
        ''' </summary>
        Public Sub New()


        End Sub

        Public Function Copy() As CCommonPaperHandling

            ' Builds a new object and overwrites every default; the four nested objects go through
            ' their own Copy rather than reusing the same references, while strings, being
            ' immutable, are assigned as is.
            Dim objInfo As New CCommonPaperHandling

            With objInfo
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

            ' The caller owns the returned object; later changes to its strings leave this
            ' instance's string settings untouched.
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean

            With objInfo
                ' Checks run in declaration order and stop at the first difference. Strings
                ' compare ordinally, so two values differing only in letter case are a mismatch;
                ' nested objects use their own Equals. objInfo must not be Nothing.
                If Me.AutoTraySelect.Equals(.AutoTraySelect) = False Then Return False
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

            ' Reached only when all ten settings matched.
            Return True
        End Function

    End Class

End Namespace
