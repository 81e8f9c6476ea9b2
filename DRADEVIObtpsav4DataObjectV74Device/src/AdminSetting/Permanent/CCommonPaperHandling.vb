' Holds a device's common paper-handling settings as an XML-serializable object. Six settings are
' plain strings that start empty, four are nested setting objects created with the instance, and
' ManualTrayPCPrintOverwrite starts as On. Copy and Equals visit all eleven values in the same
' order and hand the nested objects to their own Copy and Equals. IsManualTrayPCPrintOverwrite is
' a Boolean view of the On/Off string and is kept out of the XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlType gives the type the XML name CommonPaperHandling, so changing this string changes the
    ''' serialized form.
    ''' </summary>
    <XmlType("CommonPaperHandling")>
    Public Class CCommonPaperHandling

#Region "Fields"
        '[AutoTraySelect]
        Private myAutoTraySelect As New CAutoTraySelect
        '[TrayUnmatch]
        Private myTrayUnmatch As String = ""
        '[ListPrintTray]
        Private myListPrintTray As String = ""
        '[ReceivePrint]
        Private myReceivePrint As New CReceivePrint
        '[JobOffset]
        Private myJobOffset As String = ""
        '[ControlPrintJobWhenCopying]
        Private myControlPrintJobWhenCopying As String = ""
        '[OutputTrayPriority]
        Private myOutputTrayPriority As New COutputTrayPriority
        '[FinisherWaring]
        Private myFinisherWaring As String = ""
        '[PrintBlankPage]
        Private myPrintBlankPage As String = ""

        '[BinSetting]
        Private myBinSetting As New CBinSetting
        '[ManualTrayPCPrintOverwrite]
        Private myManualTrayPCPrintOverwrite As String = COMMON_ON

#End Region
#Region "CONSTANT"
        'Common use
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These are the only values IsManualTrayPCPrintOverwrite writes. The other string settings
        ''' are not checked against them here.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
#End Region
#Region "Properties"

#Region "[AutoTraySelect]"
        ''' <summary>
        ''' The nested-setting setters keep the reference they are given. Copy and Equals call into
        ''' these objects directly, so none of them may be left Nothing.
        ''' </summary>
        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                Return myAutoTraySelect
            End Get
            Set(ByVal value As CAutoTraySelect)
                myAutoTraySelect = value
            End Set
        End Property
#End Region

#Region "[TrayUnmatch]"
        Public Property TrayUnmatch() As String
            Get
                Return myTrayUnmatch
            End Get
            Set(ByVal value As String)
                myTrayUnmatch = value
            End Set
        End Property
#End Region

#Region "[ListPrintTray]"
        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(ByVal value As String)
                myListPrintTray = value
            End Set
        End Property
#End Region

#Region "[ReceivePrint]"
        Public Property ReceivePrint() As CReceivePrint
            Get
                Return myReceivePrint
            End Get
            Set(ByVal value As CReceivePrint)
                myReceivePrint = value
            End Set
        End Property
#End Region

#Region "[JobOffset]"
        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal value As String)
                myJobOffset = value
            End Set
        End Property
#End Region

#Region "[ControlPrintJobWhenCopying]"
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal value As String)
                myControlPrintJobWhenCopying = value
            End Set
        End Property
#End Region

#Region "[OutputTrayPriority]"
        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal value As COutputTrayPriority)
                myOutputTrayPriority = value
            End Set
        End Property
#End Region

#Region "[FinisherWaring]"
        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal value As String)
                myFinisherWaring = value
            End Set
        End Property
#End Region

#Region "[PrintBlankPage]"
        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal value As String)
                myPrintBlankPage = value
            End Set
        End Property
#End Region

#Region "[BinSetting]"
        Public Property BinSetting() As CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(ByVal value As CBinSetting)
                myBinSetting = value
            End Set
        End Property
#End Region

#Region "[ManualTrayPCPrintOverwrite]"
        ''' <summary>
        ''' This starts as On, so a new instance reads IsManualTrayPCPrintOverwrite as True. Unlike
        ''' the other strings, an empty value here is replaced with Off when the Boolean view is
        ''' read.
        ''' </summary>
        Public Property ManualTrayPCPrintOverwrite() As String
            Get
                Return myManualTrayPCPrintOverwrite
            End Get
            Set(ByVal value As String)
                myManualTrayPCPrintOverwrite = value
            End Set
        End Property
#End Region

#End Region
#Region "Copy"
        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>Object</returns>
        '''<history>
        ''' 2009/06/12  Add Start ARC(E)#301Hikari Box UI, Panel UI 改修
        ''' 2009/06/12  Add Start ARC(E)#295Hikari Box UI, Panel UI 改修
        ''' 2009/06/12  Add Start ARC(E)#232Hikari Box UI, Panel UI 改修
        ''' </history>
        Public Function Copy() As CCommonPaperHandling
            ' Nested settings are duplicated through their own Copy, and strings are shared. The
            ' last value is written straight to the field, which matches using the property, since
            ' that setter only stores the value.
            Dim cTarget As New CCommonPaperHandling

            With cTarget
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
                .myManualTrayPCPrintOverwrite = myManualTrayPCPrintOverwrite
            End With
            Return cTarget
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 内部の値が異なっている場合はNot Equal
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>True/False</returns>
        '''<history>
        ''' 2009/06/12  Mod Start ARC(E)#301Hikari Box UI, Panel UI 改修
        ''' 2009/06/12  Mod Start ARC(E)#295Hikari Box UI, Panel UI 改修
        ''' 2009/06/12  Mod Start ARC(E)#232Hikari Box UI, Panel UI 改修 
        ''' 2009/06/12  Mod Start ARC(E)#373MFD97IRL_v2公開後フォロー（System管理）
        ''' 2009/06/12  Mod Start ARC(E)#512課題-CommonPaperHandlingの判定条件修正
        ''' 2009/06/12  Mod Start ARC(E)#524課題-判定条件修正(Bug.#510対応)
        ''' </history>
        Public Overloads Function Equals(objInfo As CCommonPaperHandling) As Boolean
            ' objInfo and every value on this instance must be non-Nothing, because each one is
            ' dereferenced. The string defaults are empty rather than Nothing, so this holds
            ' unless a setter stored Nothing. Because this is Overloads rather than Overrides,
            ' calls typed as Object keep reference equality.
            Dim cCommonpaper As CCommonPaperHandling = objInfo

            If Not AutoTraySelect.Equals(cCommonpaper.AutoTraySelect) Then Return False
            If Not TrayUnmatch.Equals(cCommonpaper.TrayUnmatch) Then Return False
            If Not ListPrintTray.Equals(cCommonpaper.ListPrintTray) Then Return False
            If Not ReceivePrint.Equals(cCommonpaper.ReceivePrint) Then Return False
            If Not JobOffset.Equals(cCommonpaper.JobOffset) Then Return False
            If Not ControlPrintJobWhenCopying.Equals(cCommonpaper.ControlPrintJobWhenCopying) Then Return False
            If Not OutputTrayPriority.Equals(cCommonpaper.OutputTrayPriority) Then Return False
            If Not FinisherWaring.Equals(cCommonpaper.FinisherWaring) Then Return False
            If Not PrintBlankPage.Equals(cCommonpaper.PrintBlankPage) Then Return False
            If Not BinSetting.Equals(cCommonpaper.BinSetting) Then Return False
            If Not myManualTrayPCPrintOverwrite.Equals(cCommonpaper.myManualTrayPCPrintOverwrite) Then Return False

            cCommonpaper = Nothing
            Return True
        End Function
#End Region

#Region "#Property IsManualTrayPCPrintOverwrite"
        ' 
        ' <summary>
        ' Common Method add for Set Flag to true or false
        ' </summary>
        '[ManualTrayPCPrintOverwrite]
        <XmlIgnore()>
        Public Property IsManualTrayPCPrintOverwrite() As Boolean
            Get
                ' Reading has a side effect: an empty or Nothing value becomes Off before the
                ' test. For example, a field holding an empty string makes the getter return False
                ' and store Off. After that, Equals against an instance still holding an empty
                ' string reports a difference, and serialization writes Off.
                If String.IsNullOrEmpty(Me.myManualTrayPCPrintOverwrite) Then
                    Me.myManualTrayPCPrintOverwrite = COMMON_OFF
                End If

                If (Me.myManualTrayPCPrintOverwrite.Equals(COMMON_ON)) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' After any set, the field holds exactly On or Off.
                If (value = True) Then
                    Me.myManualTrayPCPrintOverwrite = COMMON_ON
                Else
                    Me.myManualTrayPCPrintOverwrite = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
