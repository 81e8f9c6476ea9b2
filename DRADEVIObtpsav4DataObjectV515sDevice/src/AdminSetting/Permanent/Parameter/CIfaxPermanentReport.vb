Imports Microsoft.VisualBasic

Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Which internet-fax messages and reports are printed. The fields start as CStr(True) or
  ''' CStr(False), that is "True" or "False", so the Is* views can parse the defaults.
  ''' </summary>
  Public Class CIfaxPermanentReport
    Private myMdnMessagePrint As String = CStr(True)
    ''' <summary>
    ''' DSN printing is the only item that starts off.
    ''' </summary>
    Private myDsnMessagePrint As String = CStr(False)
    Private myMailBodyPrint As String = CStr(True)
    Private myErrorMailPrint As String = CStr(True)
    Private mySendErrorReportPrint As String = CStr(True)
    Private myReceiveErrorReportPrint As String = CStr(True)

    Public Property MdnMessagePrint() As String
      Get
        Return myMdnMessagePrint
      End Get
      Set(ByVal Value As String)
        myMdnMessagePrint = Value
      End Set
    End Property

    Public Property DsnMessagePrint() As String
      Get
        Return myDsnMessagePrint
      End Get
      Set(ByVal Value As String)
        myDsnMessagePrint = Value
      End Set
    End Property

    Public Property MailBodyPrint() As String
      Get
        Return myMailBodyPrint
      End Get
      Set(ByVal Value As String)
        myMailBodyPrint = Value
      End Set
    End Property

    Public Property ErrorMailPrint() As String
      Get
        Return myErrorMailPrint
      End Get
      Set(ByVal Value As String)
        myErrorMailPrint = Value
      End Set
    End Property

    Public Property SendErrorReportPrint() As String
      Get
        Return mySendErrorReportPrint
      End Get
      Set(ByVal Value As String)
        mySendErrorReportPrint = Value
      End Set
    End Property

    Public Property ReceiveErrorReportPrint() As String
      Get
        Return myReceiveErrorReportPrint
      End Get
      Set(ByVal Value As String)
        myReceiveErrorReportPrint = Value
      End Set
    End Property

    ''' <summary>
    ''' Copies the raw text with no conversion, so text that CBool would reject is carried over
    ''' unchanged.
    ''' </summary>
    Public Function Copy() As CIfaxPermanentReport
      Dim obj As New CIfaxPermanentReport

      With obj
        .MdnMessagePrint = MdnMessagePrint
        .DsnMessagePrint = DsnMessagePrint
        .MailBodyPrint = MailBodyPrint
        .ErrorMailPrint = ErrorMailPrint
        .SendErrorReportPrint = SendErrorReportPrint
        .ReceiveErrorReportPrint = ReceiveErrorReportPrint
      End With

      Return (obj)
    End Function

    ''' <summary>
    ''' Compares the text, so "true" and "True" differ here even though both read True through the
    ''' Is* views.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CIfaxPermanentReport) As Boolean
      With objInfo
        If MdnMessagePrint.Equals(.MdnMessagePrint) = False Then
          Return (False)
        End If
        If DsnMessagePrint.Equals(.DsnMessagePrint) = False Then
          Return (False)
        End If
        If MailBodyPrint.Equals(.MailBodyPrint) = False Then
          Return (False)
        End If
        If ErrorMailPrint.Equals(.ErrorMailPrint) = False Then
          Return (False)
        End If
        If SendErrorReportPrint.Equals(.SendErrorReportPrint) = False Then
          Return (False)
        End If
        If ReceiveErrorReportPrint.Equals(.ReceiveErrorReportPrint) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

    ''' <summary>
    ''' Boolean views, kept out of the XML. Reading runs CBool on the stored text, so empty or
    ''' non-Boolean, non-numeric text throws InvalidCastException. Writing stores "True" or "False".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsMdnMessagePrint() As Boolean
      Get
        Return CBool(myMdnMessagePrint)
      End Get
      Set(ByVal Value As Boolean)
        myMdnMessagePrint = CStr(Value)
      End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDsnMessagePrint() As Boolean
      Get
        Return CBool(myDsnMessagePrint)
      End Get
      Set(ByVal Value As Boolean)
        myDsnMessagePrint = CStr(Value)
      End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsMailBodyPrint() As Boolean
      Get
        Return CBool(myMailBodyPrint)
      End Get
      Set(ByVal Value As Boolean)
        myMailBodyPrint = CStr(Value)
      End Set
    End Property
    ''' <summary>
    ''' Same conversion as the other views, for ErrorMailPrint.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsErrorMailPrintt() As Boolean
      Get
        Return CBool(myErrorMailPrint)
      End Get
      Set(ByVal Value As Boolean)
        myErrorMailPrint = CStr(Value)
      End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsSendErrorReportPrint() As Boolean
      Get
        Return CBool(mySendErrorReportPrint)
      End Get
      Set(ByVal Value As Boolean)
        mySendErrorReportPrint = CStr(Value)
      End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsReceiveErrorReportPrint() As Boolean
      Get
        Return CBool(myReceiveErrorReportPrint)
      End Get
      Set(ByVal Value As Boolean)
        myReceiveErrorReportPrint = CStr(Value)
      End Set
    End Property
  End Class
End Namespace
