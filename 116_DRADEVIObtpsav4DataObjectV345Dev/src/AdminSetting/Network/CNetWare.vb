' Holds the NetWare printing settings as an XML-serializable object: enable flags stored as
' strings, frame type and print mode taken from string constants, and two nested server lists.
' Copy duplicates the scalar strings and sets the two lists from their own Copy, while Equals
' checks the same seven properties in the same order and stops at the first difference. The
' compatibility region exposes three of the string flags as Booleans through CBool and
' Boolean.ToString, and marks them XmlIgnore so only the strings reach the XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  '''   NetWare.
  ''' </summary>
  <XmlType(TypeName:="NetWare")> _
  Public Class CNetWare

#Region " Constants "

    ''' <summary>
    '''   Maximum number of PServer List.
    ''' </summary>
    Public Const PServerList_MAX As Integer = 1
    ''' <summary>
    '''   Maximum number of NPrinter List.
    ''' </summary>
    Public Const NPrinterList_MAX As Integer = 1

    ''' <summary>
    '''   Auto.
    ''' </summary>
    Public Const FrameType_Auto As String = "Auto"
    ''' <summary>
    '''   Ethernet802_3.
    ''' </summary>
    Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
    ''' <summary>
    '''   EthernetII.
    ''' </summary>
    Public Const FrameType_EthernetII As String = "EthernetII"
    ''' <summary>
    '''   Ethernet802_2.
    ''' </summary>
    Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
    ''' <summary>
    '''   EthernetSnap.
    ''' </summary>
    Public Const FrameType_EthernetSnap As String = "EthernetSnap"

    ''' <summary>
    '''   PServer.
    ''' </summary>
    Public Const PrintMode_PServer As String = "PServer"
    ''' <summary>
    '''   NPrinter.
    ''' </summary>
    Public Const PrintMode_NPrinter As String = "NPrinter"

#End Region

#Region " Properties "

    ''' <summary>
    ''' The literal "False" equals False.ToString, so IsEnable reads False by default; text CBool
    ''' cannot convert makes IsEnable throw.
    ''' </summary>
    Private myEnable As String = "False"
    ''' <summary>
    '''   Enable NetWare.
    ''' </summary>
    Public Property Enable() As String
      Get
        Return myEnable
      End Get
      Set(ByVal Value As String)
        myEnable = Value
      End Set
    End Property

    ''' <summary>
    ''' Starts as FrameType_Auto; the setter takes any string, and the FrameType constants give the
    ''' names this class defines.
    ''' </summary>
    Private myFrameType As String = FrameType_Auto
    ''' <summary>
    '''   Frame Type.
    ''' </summary>
    Public Property FrameType() As String
      Get
        Return myFrameType
      End Get
      Set(ByVal Value As String)
        myFrameType = Value
      End Set
    End Property

    ''' <summary>
    ''' Starts as PrintMode_PServer, one of the two print modes defined above; the setter does not
    ''' check the value.
    ''' </summary>
    Private myPrintMode As String = PrintMode_PServer
    ''' <summary>
    '''   Print Mode.
    ''' </summary>
    Public Property PrintMode() As String
      Get
        Return myPrintMode
      End Get
      Set(ByVal Value As String)
        myPrintMode = Value
      End Set
    End Property

    ''' <summary>
    ''' Unlike the other flags this one starts as "True", so IsEnableAuthenticationSystem is True on
    ''' a new object.
    ''' </summary>
    Private myEnableAuthenticationSystem As String = True.ToString
    ''' <summary>
    '''   Enable Authentication System.
    ''' </summary>
    Public Property EnableAuthenticationSystem() As String
      Get
        Return myEnableAuthenticationSystem
      End Get
      Set(ByVal Value As String)
        myEnableAuthenticationSystem = Value
      End Set
    End Property

    Private myEnableIpx As String = False.ToString
    ''' <summary>
    '''   Enable Ipx.
    ''' </summary>
    Public Property EnableIpx() As String
      Get
        Return myEnableIpx
      End Get
      Set(ByVal Value As String)
        myEnableIpx = Value
      End Set
    End Property

    ''' <summary>
    ''' Created with the object so that Copy and Equals can call into it directly; setting it to
    ''' Nothing makes both calls throw.
    ''' </summary>
    Private myPServerList As New Parameter.CPServerList
    ''' <summary>
    '''   PServer List.
    ''' </summary>
    Public Property PServerList() As Parameter.CPServerList
      Get
        Return myPServerList
      End Get
      Set(ByVal Value As Parameter.CPServerList)
        myPServerList = Value
      End Set
    End Property

    Private myNPrinterList As New Parameter.CNPrinterList
    ''' <summary>
    '''   NPrinter List.
    ''' </summary>
    Public Property NPrinterList() As Parameter.CNPrinterList
      Get
        Return myNPrinterList
      End Get
      Set(ByVal Value As Parameter.CNPrinterList)
        myNPrinterList = Value
      End Set
    End Property

#End Region

#Region " Constructors "

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor; every default comes from the
    ''' field initializers.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region " Methods "

    '-----------------------------------------------------------------------
    ' Copy.
    '-----------------------------------------------------------------------
    Public Function Copy() As CNetWare
      ' The scalar strings are assigned directly because strings are immutable; the two lists are
      ' set from their own Copy instead of sharing the references held here.
      Dim _Copy As New CNetWare

      With _Copy
        .Enable = Enable
        .FrameType = FrameType
        .PrintMode = PrintMode
        .EnableAuthenticationSystem = EnableAuthenticationSystem
        .EnableIpx = EnableIpx
        .PServerList = PServerList.Copy
        .NPrinterList = NPrinterList.Copy
      End With

      Return _Copy
    End Function

    '-----------------------------------------------------------------------
    ' Equals.
    '-----------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CNetWare) As Boolean

      ' objInfo and this instance's string properties must be non-Nothing; comparison is ordinal
      ' and case-sensitive, so "auto" does not equal FrameType_Auto.
      With objInfo
        If (Not Enable.Equals(.Enable)) Then Return False
        If (Not FrameType.Equals(.FrameType)) Then Return False
        If (Not PrintMode.Equals(.PrintMode)) Then Return False
        If (Not EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem)) Then Return False
        If (Not EnableIpx.Equals(.EnableIpx)) Then Return False
        ' The lists compare through their own Equals; this class adds no rule about order or
        ' count.
        If (Not PServerList.Equals(.PServerList)) Then Return False
        If (Not NPrinterList.Equals(.NPrinterList)) Then Return False
      End With

      Return True
    End Function

#End Region

#Region " For Compatibility "

    ''' <summary>
    ''' XmlIgnore leaves only the string Enable in the XML; CBool throws InvalidCastException on
    ''' text such as an empty string.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        Return CBool(myEnable)
      End Get
      Set(ByVal Value As Boolean)
        myEnable = Value.ToString
      End Set
    End Property

    ''' <summary>
    ''' Same conversion as IsEnable, over the EnableIpx string.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsEnableIpx() As Boolean
      Get
        Return CBool(myEnableIpx)
      End Get
      Set(ByVal Value As Boolean)
        myEnableIpx = Value.ToString
      End Set
    End Property

    ''' <summary>
    ''' Same conversion as IsEnable; reads True on a new object because of the "True" default.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsEnableAuthenticationSystem() As Boolean
      Get
        Return CBool(myEnableAuthenticationSystem)
      End Get
      Set(ByVal Value As Boolean)
        myEnableAuthenticationSystem = Value.ToString
      End Set
    End Property

#End Region

  End Class

End Namespace
