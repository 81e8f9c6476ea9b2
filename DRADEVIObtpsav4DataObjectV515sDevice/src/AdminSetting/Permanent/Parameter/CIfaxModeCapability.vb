Imports Microsoft.VisualBasic

Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Internet-fax capabilities: an on/off flag held as Boolean text, plus nested resolution, paper
  ''' and compression parts.
  ''' </summary>
  Public Class CIfaxModeCapability
    Property IfaxCapability() As String = "False"
    Property ResolutionCapability() As CResolutionCapability = New CResolutionCapability
    Property PaperCapability() As CPaperCapability = New CPaperCapability
    Property Compression() As CCompression = New CCompression

    ''' <summary>
    ''' Nested parts are copied through their own Copy, so the clone owns them.
    ''' </summary>
    Public Function Copy() As CIfaxModeCapability
      Dim obj As New CIfaxModeCapability

      With obj
        .IfaxCapability = IfaxCapability
        .ResolutionCapability = ResolutionCapability.Copy
        .PaperCapability = PaperCapability.Copy
        .Compression = Compression.Copy
      End With

      Return (obj)
    End Function

    ''' <summary>
    ''' Nested parts use their own Equals. This object's parts must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CIfaxModeCapability) As Boolean
      With objInfo
        If IfaxCapability.Equals(.IfaxCapability) = False Then
          Return (False)
        End If
        If ResolutionCapability.Equals(.ResolutionCapability) = False Then
          Return (False)
        End If
        If PaperCapability.Equals(.PaperCapability) = False Then
          Return (False)
        End If
        If Compression.Equals(.Compression) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

    ''' <summary>
    ''' CBool accepts "True"/"False" in any case and numeric text. An empty string, "On" or other
    ''' text throws InvalidCastException. The setter always stores "True" or "False".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsIfaxCapability() As Boolean
      Get
        Return CBool(IfaxCapability)
      End Get
      Set(ByVal Value As Boolean)
        IfaxCapability = CStr(Value)
      End Set
    End Property

  End Class
End Namespace
