' Groups the network fax SMTP send and receive settings into one XML-serializable object. Both
' parts are created with the object; Copy fills a new instance from each part's own Copy, and
' Equals returns True only when both parts report equal, checking SmtpSend first.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  '''   Network Fax.
  ''' </summary>
  <XmlType(TypeName:="NetworkFax")> _
  Public Class CNetworkFax

#Region " Properties "

    ''' <summary>
    ''' Created up front so that Copy and Equals never meet Nothing unless the property is set to
    ''' Nothing.
    ''' </summary>
    Private mySmtpSend As New Parameter.CSmtpSend
    ''' <summary>
    '''   Smtp Send.
    ''' </summary>
    Public Property SmtpSend() As Parameter.CSmtpSend
      Get
        Return mySmtpSend
      End Get
      Set(ByVal Value As Parameter.CSmtpSend)
        mySmtpSend = Value
      End Set
    End Property

    Private mySmtpReceive As New Parameter.CSmtpReceive
    ''' <summary>
    '''   Smtp Receive.
    ''' </summary>
    Public Property SmtpReceive() As Parameter.CSmtpReceive
      Get
        Return mySmtpReceive
      End Get
      Set(ByVal Value As Parameter.CSmtpReceive)
        mySmtpReceive = Value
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
    Public Function Copy() As CNetworkFax
      Dim _Copy As New CNetworkFax

      With _Copy
        ' Each part is set from its own Copy, not from the reference held here.
        .SmtpSend = SmtpSend.Copy
        .SmtpReceive = SmtpReceive.Copy
      End With

      Return _Copy
    End Function

    '-----------------------------------------------------------------------
    ' Equals.
    '-----------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CNetworkFax) As Boolean

      ' objInfo must not be Nothing; a difference in SmtpSend returns False before SmtpReceive is
      ' compared.
      With objInfo
        If (Not SmtpSend.Equals(.SmtpSend)) Then Return False
        If (Not SmtpReceive.Equals(.SmtpReceive)) Then Return False
      End With

      Return True
    End Function

#End Region

  End Class

End Namespace
