' Holds the NTP client settings (an enable flag, a server address and a port) as XML-serializable
' strings. Copy assigns the three strings to a new instance, and Equals compares them ordinally in
' the same order. IsEnable converts the enable string to and from Boolean and is kept out of the
' XML by XmlIgnore.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  '''   Ntp.
  ''' </summary>
  <XmlType(TypeName:="Ntp")> _
  Public Class CNtp

#Region " Properties "

    ''' <summary>
    ''' Starts as "False", so IsEnable is False on a new object.
    ''' </summary>
    Private myEnable As String = False.ToString
    ''' <summary>
    '''   Is use ntp.
    ''' </summary>
    Public Property Enable() As String
      Get
        Return myEnable
      End Get
      Set(ByVal Value As String)
        myEnable = Value
      End Set
    End Property

    Private myServerAddress As String = ""
    ''' <summary>
    '''   Ntp Server Address.
    ''' </summary>
    Public Property ServerAddress() As String
      Get
        Return myServerAddress
      End Get
      Set(ByVal Value As String)
        myServerAddress = Value
      End Set
    End Property

    ''' <summary>
    ''' Stored as text and compared as text, so "123" and "0123" are unequal.
    ''' </summary>
    Private myPortNo As String = ""
    ''' <summary>
    '''   Ntp Port Number.
    ''' </summary>
    Public Property PortNo() As String
      Get
        Return myPortNo
      End Get
      Set(ByVal Value As String)
        myPortNo = Value
      End Set
    End Property

#End Region

#Region " Constructors "

    Public Sub New()
    End Sub

#End Region

#Region " Methods "

    '-----------------------------------------------------------------------
    ' Copy.
    '-----------------------------------------------------------------------
    Public Function Copy() As CNtp
      ' All three properties are immutable strings, so assigning them gives a fully separate
      ' instance.
      Dim _Copy As New CNtp

      With _Copy
        .Enable = Enable
        .ServerAddress = ServerAddress
        .PortNo = PortNo
      End With

      Return _Copy
    End Function

    '-----------------------------------------------------------------------
    ' Equals.
    '-----------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CNtp) As Boolean

      ' objInfo and this instance's properties must be non-Nothing; the comparison is
      ' case-sensitive.
      With objInfo
        If (Not Enable.Equals(.Enable)) Then Return False
        If (Not ServerAddress.Equals(.ServerAddress)) Then Return False
        If (Not PortNo.Equals(.PortNo)) Then Return False
      End With

      Return True
    End Function

#End Region

#Region " For Compatibility "

    ''' <summary>
    ''' CBool throws InvalidCastException when the stored text cannot convert, for example an empty
    ''' string; the setter writes "True" or "False".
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

#End Region

  End Class

End Namespace
