' Records which pattern selection applies to copying and which to scanning, each as one of the
' Select_ constant strings and each starting at Select_Basic. The copy selection is exposed as
' ForCopy because the class's Copy method already uses that name, and its XmlElement attribute
' still writes it as an element named Copy.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

   Public Class CPatternSettingSelect

      ''' <summary>
      ''' These initializers use constants declared below; VB resolves Const members regardless of
      ''' declaration order.
      ''' </summary>
      Private myCopy As String = Select_Basic
      Private myScan As String = Select_Basic

      Public Const Select_Full As String = "Full"
      Public Const Select_Standard As String = "Standard"
      Public Const Select_Basic As String = "Basic"
      Public Const Select_Custom1 As String = "Custom1"
      Public Const Select_Custom2 As String = "Custom2"
      Public Const Select_Custom3 As String = "Custom3"

      ''' <summary>
      ''' The setter accepts any string, not only the Select_ constants, and nothing here checks the
      ''' value.
      ''' </summary>
      <Xml.Serialization.XmlElement( ElementName:="Copy" )> _
      Public Property ForCopy() As String
         Get
            Return myCopy
         End Get
         Set( ByVal Value As String )
            myCopy = Value
         End Set
      End Property

      Public Property Scan() As String
         Get
            Return myScan
         End Get
         Set( ByVal Value As String )
            myScan = Value
         End Set
      End Property

      Public Function Copy() As CPatternSettingSelect
         Dim objPatternSettingSelect As New CPatternSettingSelect
         With objPatternSettingSelect
            .ForCopy = Me.ForCopy
            .Scan = Me.Scan
         End With
         Return objPatternSettingSelect
      End Function

      ''' <summary>
      ''' Compares ForCopy, then Scan, ordinally and case-sensitively, so "basic" does not match
      ''' Select_Basic. objInfo must not be Nothing.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CPatternSettingSelect ) As Boolean
         With objInfo
            If Not Me.ForCopy.Equals( objInfo.ForCopy ) Then
               Return False
            ElseIf Not Me.Scan.Equals( objInfo.Scan ) Then
               Return False
            End If
         End With
         Return True
      End Function
   End Class
End Namespace
