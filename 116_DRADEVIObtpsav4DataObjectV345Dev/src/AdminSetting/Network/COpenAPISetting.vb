' Holds the Open API access settings (enable flag, port, user name, password and SSL options), all
' as strings serialized under the type name OpenApi. Copy assigns all six strings to a new
' instance, and Equals compares the same six ordinally, stopping at the first difference. Unlike
' the other settings classes shown, no Boolean wrapper is defined, so callers read and write the
' raw text.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  '''   Open Api Setting.
  ''' </summary>
  <XmlType(TypeName:="OpenApi")> _
  Public Class COpenAPISetting

    ''' <summary>
    ''' Starts as "False"; no wrapper converts it here, so callers have to interpret the text
    ''' themselves.
    ''' </summary>
    Private myOpenApiEnable As String = False.ToString
    ''' <summary>
    '''   Is use Open Api Setting.
    ''' </summary>
    Public Property OpenApiEnable() As String
      Get
        Return myOpenApiEnable
      End Get
      Set(ByVal Value As String)
        myOpenApiEnable = Value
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

    Private myUserName As String = ""
    ''' <summary>
    '''   User Name.
    ''' </summary>
    Public Property UserName() As String
      Get
        Return myUserName
      End Get
      Set(ByVal Value As String)
        myUserName = Value
      End Set
    End Property

    ''' <summary>
    ''' Copied and compared like the other strings, so two settings that differ only in password are
    ''' unequal.
    ''' </summary>
    Private myPassword As String = ""
    ''' <summary>
    '''   Password.
    ''' </summary>
    Public Property Password() As String
      Get
        Return myPassword
      End Get
      Set(ByVal Value As String)
        myPassword = Value
      End Set
    End Property

    ''' <summary>
    ''' Starts empty rather than "False", so a new object does not hold Boolean text here.
    ''' </summary>
    Private mySsl As String = ""
    ''' <summary>
    '''   SSL.
    ''' </summary>
    Public Property Ssl() As String
      Get
        Return mySsl
      End Get
      Set(ByVal Value As String)
        mySsl = Value
      End Set
    End Property

    ''' <summary>
    ''' Kept apart from PortNo; nothing here ties its value to Ssl.
    ''' </summary>
    Private mySslPortNo As String = ""
    ''' <summary>
    '''   SSL Port Number.
    ''' </summary>
    Public Property SslPortNo() As String
      Get
        Return mySslPortNo
      End Get
      Set(ByVal Value As String)
        mySslPortNo = Value
      End Set
    End Property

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
    Public Function Copy() As COpenAPISetting
      ' All six properties are immutable strings, so direct assignment is enough for an
      ' independent instance.
      Dim _Copy As New COpenAPISetting

      With _Copy
        .OpenApiEnable = OpenApiEnable
        .PortNo = PortNo
        .UserName = UserName
        .Password = Password
        .Ssl = Ssl
        .SslPortNo = SslPortNo
      End With

      Return _Copy
    End Function

    '-----------------------------------------------------------------------
    ' Equals.
    '-----------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean

      ' objInfo and this instance's properties must be non-Nothing, or NullReferenceException is
      ' thrown; comparisons are case-sensitive.
      With objInfo
        If (Not OpenApiEnable.Equals(.OpenApiEnable)) Then Return False
        If (Not PortNo.Equals(.PortNo)) Then Return False
        If (Not UserName.Equals(.UserName)) Then Return False
        If (Not Password.Equals(.Password)) Then Return False
        If (Not Ssl.Equals(.Ssl)) Then Return False
        If (Not SslPortNo.Equals(.SslPortNo)) Then Return False
      End With

      Return True
    End Function

#End Region

  End Class

End Namespace
