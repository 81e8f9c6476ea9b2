' Holds the common paper handling settings: string-coded options plus four nested Parameter
' objects, serialized under the XML type name CommonPaperHandling. The constructor gives every
' member a non-null value. Copy duplicates the strings directly and the nested objects through
' their own Copy. The Equals overload compares all eleven stored values in field order.
' ManualTrayPCPrintOverwrite is kept as "On" or "Off" text, with a Boolean view,
' IsManualTrayPCPrintOverwrite, that XML serialization skips.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer uses CommonPaperHandling as this type's XML name rather than the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="CommonPaperHandling")> _
    Public Class CCommonPaperHandling
        '== Const ==
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These are the only two values the Boolean view writes. Only COMMON_ON reads as true,
        ''' compared ordinally, so "on" reads as off.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        '== Properties ====================================================
        Private myAutoTraySelect As Parameter.CAutoTraySelect
        ''' <summary>指定サイズの用紙がトレイに装着されていない</summary>
        Private myTrayUnmatch As String
        Private myListPrintTray As String
        Private myReceivePrint As Parameter.CReceivePrint
        ''' <summary>ジョブオフセット</summary>
        Private myJobOffset As String
        ''' <summary>コピー中のプリントジョブ制御</summary>
        Private myControlPrintJobWhenCopying As String
        Private myOutputTrayPriority As Parameter.COutputTrayPriority
        Private myFinisherWaring As String
        ''' <summary>ブランクページをスキップ</summary>
        Private myPrintBlankPage As String
        ''' <summary>排紙</summary>
        Private myBinSetting As Parameter.CBinSetting
        ''' <summary>多彩な用紙</summary>
        Private myManualTrayPCPrintOverwrite As String

        '== Accessor ====================================================
        Public Property AutoTraySelect() As Parameter.CAutoTraySelect
            Get
                Return myAutoTraySelect
            End Get
            Set(ByVal Value As Parameter.CAutoTraySelect)
                myAutoTraySelect = Value
            End Set
        End Property
        ''' <summary>
        ''' 指定サイズの用紙がトレイに装着されていない
        ''' </summary>
        Public Property TrayUnmatch() As String
            Get
                Return myTrayUnmatch
            End Get
            Set(ByVal Value As String)
                myTrayUnmatch = Value
            End Set
        End Property
        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(ByVal Value As String)
                myListPrintTray = Value
            End Set
        End Property
        Public Property ReceivePrint() As Parameter.CReceivePrint
            Get
                Return myReceivePrint
            End Get
            Set(ByVal Value As Parameter.CReceivePrint)
                myReceivePrint = Value
            End Set
        End Property
        ''' <summary>
        ''' ジョブオフセット
        ''' </summary>
        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal Value As String)
                myJobOffset = Value
            End Set
        End Property
        ''' <summary>
        ''' コピー中のプリントジョブ制御
        ''' </summary>
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal Value As String)
                myControlPrintJobWhenCopying = Value
            End Set
        End Property
        Public Property OutputTrayPriority() As Parameter.COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal Value As Parameter.COutputTrayPriority)
                myOutputTrayPriority = Value
            End Set
        End Property
        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal Value As String)
                myFinisherWaring = Value
            End Set
        End Property
        ''' <summary>
        ''' ブランクページをスキップ
        ''' </summary>
        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal Value As String)
                myPrintBlankPage = Value
            End Set
        End Property
        ''' <summary>
        ''' 排紙
        ''' </summary>
        Public Property BinSetting() As Parameter.CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(ByVal Value As Parameter.CBinSetting)
                myBinSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' 多彩な用紙
        ''' </summary>
        Public Property ManualTrayPCPrintOverwrite() As String
            Get
                Return myManualTrayPCPrintOverwrite
            End Get
            Set(ByVal Value As String)
                myManualTrayPCPrintOverwrite = Value
            End Set
        End Property

        '== Constructor ===================================================
        Public Sub New()
            ' The strings start as "" rather than Nothing because Equals calls String.Equals on
            ' this instance's values, so Equals expects none of them to be set to Nothing later.
            myAutoTraySelect = New Parameter.CAutoTraySelect
            myTrayUnmatch = ""
            myListPrintTray = ""
            myReceivePrint = New Parameter.CReceivePrint
            myJobOffset = ""
            myControlPrintJobWhenCopying = ""
            myOutputTrayPriority = New Parameter.COutputTrayPriority
            myFinisherWaring = ""
            myPrintBlankPage = ""
            myBinSetting = New Parameter.CBinSetting
            ' ManualTrayPCPrintOverwrite is the only string with a non-empty default, so a new
            ' instance reads IsManualTrayPCPrintOverwrite as True.
            myManualTrayPCPrintOverwrite = COMMON_ON
        End Sub

        '== Public Methods ================================================
        Public Function Copy() As CCommonPaperHandling
            Dim ret As New CCommonPaperHandling
            With ret
                .AutoTraySelect = AutoTraySelect.Copy
                .TrayUnmatch = TrayUnmatch
                .ListPrintTray = ListPrintTray
                .ReceivePrint = ReceivePrint.Copy
                .JobOffset = JobOffset
                .ControlPrintJobWhenCopying = ControlPrintJobWhenCopying
                .OutputTrayPriority = OutputTrayPriority.Copy
                .FinisherWaring = FinisherWaring
                .PrintBlankPage = PrintBlankPage
                .BinSetting = BinSetting.Copy
                ' Copies the field itself rather than going through IsManualTrayPCPrintOverwrite,
                ' so an empty or Nothing value stays as it is in the copy instead of becoming
                ' "Off".
                .myManualTrayPCPrintOverwrite = Me.myManualTrayPCPrintOverwrite
            End With
            Return ret
        End Function

        ''' <summary>
        ''' An overload for the concrete type, not an override of Object.Equals. It returns False at
        ''' the first differing value, leaves nested objects to their own Equals, and needs objInfo
        ''' to be non-null.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            With objInfo
                If Not Me.AutoTraySelect.Equals(.AutoTraySelect) Then Return False
                If Not Me.TrayUnmatch.Equals(.TrayUnmatch) Then Return False
                If Not Me.ListPrintTray.Equals(.ListPrintTray) Then Return False
                If Not Me.ReceivePrint.Equals(.ReceivePrint) Then Return False
                If Not Me.JobOffset.Equals(.JobOffset) Then Return False
                If Not Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) Then Return False
                If Not Me.OutputTrayPriority.Equals(.OutputTrayPriority) Then Return False
                If Not Me.FinisherWaring.Equals(.FinisherWaring) Then Return False
                If Not Me.PrintBlankPage.Equals(.PrintBlankPage) Then Return False
                If Not Me.BinSetting.Equals(.BinSetting) Then Return False
                If Me.myManualTrayPCPrintOverwrite.Equals(.myManualTrayPCPrintOverwrite) = False Then Return False

            End With
            Return True
        End Function

#Region "InnerProperty (XmlIgnore)"
        ''' <summary>
        ''' Excluded from the XML, so only the ManualTrayPCPrintOverwrite string is stored; both
        ''' members read and write the same field.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsManualTrayPCPrintOverwrite() As Boolean
            Get
                ' Reading has a side effect: an empty or Nothing value is replaced by "Off" in the
                ' field before the test, so Equals and serialization see "Off" afterwards. For
                ' example, an instance holding "" reads False, and from then on it equals an
                ' instance holding "Off" but no longer one holding "".
                If String.IsNullOrEmpty(Me.myManualTrayPCPrintOverwrite) Then
                    Me.myManualTrayPCPrintOverwrite = CCommonPaperHandling.COMMON_OFF
                End If

                If Me.myManualTrayPCPrintOverwrite.Equals(CCommonPaperHandling.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Always writes one of the two constants, so after a set the text is either "On"
                ' or "Off".
                If value = True Then
                    Me.myManualTrayPCPrintOverwrite = CCommonPaperHandling.COMMON_ON
                Else
                    Me.myManualTrayPCPrintOverwrite = CCommonPaperHandling.COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
