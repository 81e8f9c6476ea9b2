' Holds the administrator's common paper-handling settings as an XML-serializable record. Most
' options are plain strings, four are nested setting objects, and ManualTrayPCPrintOverwrite also
' has a Boolean view. The constructor fills every member, so Copy and Equals, which call straight
' into each member, find no Nothing after construction. Copy fills a new instance member by
' member, and Equals walks the same members in the same order, stopping at the first difference.
' IsManualTrayPCPrintOverwrite maps between the stored On/Off text and True/False and is left out
' of the XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

	''' <summary>
	''' XmlSerializer uses the name CommonPaperHandling for this type instead of the class name. It
	''' calls the parameterless constructor before setting the elements it reads, so the
	''' constructor's values are the defaults for any element missing from the XML.
	''' </summary>
	<XmlType("CommonPaperHandling")> _
    Public Class CCommonPaperHandling

#Region "Constants"
        ''' <summary>
        ''' This is the only text the Boolean view treats as True. The comparison there is exact and
        ''' case-sensitive, so "ON" or "on" reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Properties"
        ''' <summary>
        ''' Backing field, reached directly by Copy, Equals and IsManualTrayPCPrintOverwrite. It is
        ''' rewritten from empty to Off whenever the Boolean view is read.
        ''' </summary>
        Private myManualTrayPCPrintOverwrite As String

        Public Property AutoTraySelect() As CAutoTraySelect
        Public Property TrayUnmatch() As String
        Public Property ListPrintTray() As String
        Public Property ReceivePrint() As CReceivePrint
        Public Property JobOffset() As String
        Public Property ControlPrintJobWhenCopying() As String
        Public Property OutputTrayPriority() As COutputTrayPriority
        Public Property FinisherWaring() As String
        Public Property PrintBlankPage() As String
        Public Property BinSetting() As CBinSetting
        Public Property ManualTrayPCPrintOverwrite() As String
            Get
                Return myManualTrayPCPrintOverwrite
            End Get
            Set(ByVal value As String)
                myManualTrayPCPrintOverwrite = value
            End Set
        End Property

#End Region

#Region "Constructor"
        Public Sub New()

            AutoTraySelect = New CAutoTraySelect
            TrayUnmatch = ""
            ListPrintTray = ""
            ReceivePrint = New CReceivePrint
            JobOffset = ""
            ControlPrintJobWhenCopying = ""
            OutputTrayPriority = New COutputTrayPriority
            FinisherWaring = ""
            PrintBlankPage = ""
            BinSetting = New CBinSetting
            ' Starts as On, while a Nothing or empty value read through
            ' IsManualTrayPCPrintOverwrite counts as Off. So a fresh object reads True, but one
            ' whose XML gave an empty value reads False.
            myManualTrayPCPrintOverwrite = COMMON_ON
        End Sub
#End Region

#Region "Operations"
        ''' <summary>
        ''' Copy this instance of Object.
        ''' </summary>
        Public Function Copy() As CCommonPaperHandling
            Dim cln As New CCommonPaperHandling
            With cln

                ' Nested objects are taken from their own Copy methods rather than assigned, and
                ' strings are assigned directly since .NET strings are immutable. Each nested
                ' member must be non-Nothing, or this throws NullReferenceException.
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
                .myManualTrayPCPrintOverwrite = Me.myManualTrayPCPrintOverwrite

            End With
            Return cln
        End Function

        ''' <summary>
        ''' Verify a given Object to this instance of Object.
        ''' </summary>
        ''' <param name="objInfo">A given Object to be verified.</param>
        Public Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            ' objInfo and every member of this instance must be non-Nothing, or the member access
            ' throws. Strings compare ordinally and case-sensitively, and a Nothing string on
            ' objInfo's side simply gives False.
            With objInfo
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
                If myManualTrayPCPrintOverwrite.Equals(.myManualTrayPCPrintOverwrite) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Additional Properties"
        <XmlIgnoreAttribute()> _
        Public Property IsManualTrayPCPrintOverwrite() As Boolean
            Get
                ' Reading has a side effect: an empty or Nothing field is overwritten with Off,
                ' and serialization and later Equals calls then see that value. For example, ""
                ' against "" was equal, but after one side is read it is "Off" against "".
                If String.IsNullOrEmpty(myManualTrayPCPrintOverwrite) Then myManualTrayPCPrintOverwrite = COMMON_OFF
                If myManualTrayPCPrintOverwrite.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myManualTrayPCPrintOverwrite = COMMON_ON
                Else
                    myManualTrayPCPrintOverwrite = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
