' Holds the SLP settings (enable flag, port, MTU, TTL, broadcast and multicast) as
' XML-serializable strings. Copy assigns all six to a new instance, and Equals compares the same
' six ordinally, returning False at the first difference. No Boolean or numeric wrapper is
' defined, so no property is converted here.
Imports System.Xml.Serialization


Namespace AdminSetting.Network
  ''' <summary>
  '''   Slp.
  ''' </summary>
  <XmlType(TypeName:="Slp")> _
  Public Class CSlp

#Region " Properties "

    ''' <summary>
    ''' Starts as "False"; unlike the other classes shown, no IsEnable wrapper converts it.
    ''' </summary>
    Private myEnable As String = False.ToString
    ''' <summary>
    '''   Is enable.
    ''' </summary>
    Public Property Enable() As String
      Get
        Return myEnable
      End Get
      Set(ByVal Value As String)
        myEnable = Value
      End Set
    End Property

    Private myPortNo As String = ""
    ''' <summary>
    '''   Port Number.
    ''' </summary>
    Public Property PortNo() As String
      Get
        Return myPortNo
      End Get
      Set(ByVal Value As String)
        myPortNo = Value
      End Set
    End Property

    ''' <summary>
    ''' Kept as text and never parsed here, so "1500" and " 1500" are different values to Equals.
    ''' </summary>
    Private myMtu As String = ""
    ''' <summary>
    '''   Mtu.
    ''' </summary>
    Public Property Mtu() As String
      Get
        Return myMtu
      End Get
      Set(ByVal Value As String)
        myMtu = Value
      End Set
    End Property

    ''' <summary>
    ''' Starts empty; this class does not check the range.
    ''' </summary>
    Private myTtl As String = ""
    ''' <summary>
    '''   TTL.
    ''' </summary>
    Public Property Ttl() As String
      Get
        Return myTtl
      End Get
      Set(ByVal Value As String)
        myTtl = Value
      End Set
    End Property

    ''' <summary>
    ''' Starts empty rather than "False", even though it sits beside the enable flag.
    ''' </summary>
    Private myBroadcast As String = ""
    ''' <summary>
    '''   Broadcast.
    ''' </summary>
    Public Property Broadcast() As String
      Get
        Return myBroadcast
      End Get
      Set(ByVal Value As String)
        myBroadcast = Value
      End Set
    End Property

    Private myMulticast As String = ""
    ''' <summary>
    '''   Multicast.
    ''' </summary>
    Public Property Multicast() As String
      Get
        Return myMulticast
      End Get
      Set(ByVal Value As String)
        myMulticast = Value
      End Set
    End Property

#End Region

#Region " Constructors "

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region " Methods "

    '-----------------------------------------------------------------------
    ' Copy.
    '-----------------------------------------------------------------------
    Public Function Copy() As CSlp
      ' All six properties are immutable strings, so direct assignment is enough for an
      ' independent instance.
      Dim _Copy As New CSlp

      With _Copy
        .Enable = Enable
        .PortNo = PortNo
        .Mtu = Mtu
        .Ttl = Ttl
        .Broadcast = Broadcast
        .Multicast = Multicast
      End With

      Return _Copy
    End Function

    '-----------------------------------------------------------------------
    ' Equals.
    '-----------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CSlp) As Boolean

      ' objInfo and this instance's properties must be non-Nothing, or NullReferenceException is
      ' thrown; comparisons are case-sensitive.
      With objInfo
        If (Not Enable.Equals(.Enable)) Then Return False
        If (Not PortNo.Equals(.PortNo)) Then Return False
        If (Not Mtu.Equals(.Mtu)) Then Return False
        If (Not Ttl.Equals(.Ttl)) Then Return False
        If (Not Broadcast.Equals(.Broadcast)) Then Return False
        If (Not Multicast.Equals(.Multicast)) Then Return False
      End With

      Return True
    End Function

#End Region

  End Class

End Namespace
