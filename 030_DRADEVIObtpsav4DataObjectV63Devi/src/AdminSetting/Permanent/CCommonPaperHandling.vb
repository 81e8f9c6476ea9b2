' Holds paper-handling settings: plain strings plus nested tray, receive-print, output-priority
' and bin objects. Copy duplicates each nested object through its own Copy. Equals compares every
' property in turn and returns False at the first difference. ManualTrayPCPrintOverwrite also has
' a Boolean view whose getter rewrites an empty stored value. Reading IsManualTrayPCPrintOverwrite
' can therefore change what Equals and XML output see afterwards.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
''' <summary>
''' XmlSerializer writes this type under the type name CommonPaperHandling.
''' </summary>
<XmlType(TypeName:="CommonPaperHandling")> _
Public Class CCommonPaperHandling

  Private myAutoTraySelect As New CAutoTraySelect
  Public Property AutoTraySelect() As CAutoTraySelect
    Get
      Return Me.myAutoTraySelect
    End Get
    Set(ByVal Value As CAutoTraySelect)
      Me.myAutoTraySelect = Value
    End Set
  End Property

  Private myTrayUnmatch As String = ""
  Public Property TrayUnmatch() As String
    Get
      Return Me.myTrayUnmatch
    End Get
    Set(ByVal Value As String)
      Me.myTrayUnmatch = Value
    End Set
  End Property

  Private myListPrintTray As String = ""
  Public Property ListPrintTray() As String
    Get
      Return Me.myListPrintTray
    End Get
    Set(ByVal Value As String)
      Me.myListPrintTray = Value
    End Set
  End Property

  Private myReceivePrint As New CReceivePrint
  Public Property ReceivePrint() As CReceivePrint
    Get
      Return Me.myReceivePrint
    End Get
    Set(ByVal Value As CReceivePrint)
      Me.myReceivePrint = Value
    End Set
  End Property

  Private myJobOffset As String = ""
  Public Property JobOffset() As String
    Get
      Return Me.myJobOffset
    End Get
    Set(ByVal Value As String)
      Me.myJobOffset = Value
    End Set
  End Property

  Private myControlPrintJobWhenCopying As String = ""
  Public Property ControlPrintJobWhenCopying() As String
    Get
      Return Me.myControlPrintJobWhenCopying
    End Get
    Set(ByVal Value As String)
      Me.myControlPrintJobWhenCopying = Value
    End Set
  End Property

  Private myOutputTrayPriority As New COutputTrayPriority
  Public Property OutputTrayPriority() As COutputTrayPriority
    Get
      Return Me.myOutputTrayPriority
    End Get
    Set(ByVal Value As COutputTrayPriority)
      Me.myOutputTrayPriority = Value
    End Set
  End Property

  Private myFinisherWaring As String = ""
  Public Property FinisherWaring() As String
    Get
      Return Me.myFinisherWaring
    End Get
    Set(ByVal Value As String)
      Me.myFinisherWaring = Value
    End Set
  End Property

  Private myPrintBlankPage As String = ""
  Public Property PrintBlankPage() As String
    Get
      Return Me.myPrintBlankPage
    End Get
    Set(ByVal Value As String)
      Me.myPrintBlankPage = Value
    End Set
  End Property

  Private myBinSetting As New CBinSetting
  Public Property BinSetting() As CBinSetting
    Get
      Return Me.myBinSetting
    End Get
    Set(ByVal Value As CBinSetting)
      Me.myBinSetting = Value
    End Set
  End Property
  ''' <summary>
  ''' These are the only texts the Boolean view writes; other text can still arrive through the
  ''' string property or deserialized XML.
  ''' </summary>
  Public Const COMMON_ON As String = "On"
  Public Const COMMON_OFF As String = "Off"
  ''' <summary>
  ''' Starts as "On", yet IsManualTrayPCPrintOverwrite treats an empty or Nothing value as "Off", so
  ''' a blank stored value and the initial default mean opposite things.
  ''' </summary>
  Private myManualTrayPCPrintOverwrite As String = COMMON_ON
  Public Property ManualTrayPCPrintOverwrite() As String
    Get
      Return Me.myManualTrayPCPrintOverwrite
    End Get
    Set(ByVal Value As String)
      Me.myManualTrayPCPrintOverwrite = Value
    End Set
  End Property

  ''' <summary>
  ''' Excluded from XML so that only the string property is serialized.
  ''' </summary>
  <XmlIgnore()> _
  Public Property IsManualTrayPCPrintOverwrite() As Boolean
    Get
      ' When the field is Nothing or empty, the getter writes "Off" back into it. Afterwards
      ' ManualTrayPCPrintOverwrite returns "Off", and Equals against an untouched copy still
      ' holding "" returns False. The result is True only for the exact text "On".
      If String.IsNullOrEmpty(Me.myManualTrayPCPrintOverwrite) Then
        'default value is off
        Me.myManualTrayPCPrintOverwrite = COMMON_OFF
      End If

      Return Me.myManualTrayPCPrintOverwrite.Equals(COMMON_ON)
    End Get
    Set(value As Boolean)
      If value = True Then
        Me.myManualTrayPCPrintOverwrite = COMMON_ON
      Else
        Me.myManualTrayPCPrintOverwrite = COMMON_OFF
      End If
    End Set
  End Property

  Public Function Copy() As CCommonPaperHandling
    Dim copyobj As New CCommonPaperHandling

    With copyobj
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
      ' Copies the raw field, bypassing the getter, so an empty value stays empty in the copy
      ' instead of becoming "Off".
      .myManualTrayPCPrintOverwrite = Me.myManualTrayPCPrintOverwrite
    End With

    Return copyobj

  End Function

  ''' <summary>
  ''' objInfo, every nested object and this instance's strings must not be Nothing, as Equals is
  ''' called on each. The last check reads the other instance's private field directly, which Visual
  ''' Basic allows within the same class.
  ''' </summary>
  Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
    With objInfo
      If Not (Me.AutoTraySelect.Equals(.AutoTraySelect)) Then Return False
      If Not Me.TrayUnmatch.Equals(.TrayUnmatch) Then Return False
      If Not Me.ListPrintTray.Equals(.ListPrintTray) Then Return False
      If Not (Me.ReceivePrint.Equals(.ReceivePrint)) Then Return False
      If Not Me.JobOffset.Equals(.JobOffset) Then Return False
      If Not Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) Then Return False
      If Not (Me.OutputTrayPriority.Equals(.OutputTrayPriority)) Then Return False
      If Not Me.FinisherWaring.Equals(.FinisherWaring) Then Return False
      If Not Me.PrintBlankPage.Equals(.PrintBlankPage) Then Return False
      If Not Me.BinSetting.Equals(.BinSetting) Then Return False
      If Not Me.myManualTrayPCPrintOverwrite.Equals(.myManualTrayPCPrintOverwrite) Then Return False
    End With

    Return True

  End Function

End Class
End Namespace
