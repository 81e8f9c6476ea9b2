' Holds three group strings that serialize as the elements Group1, Group2 and Group3, and is the
' entry type stored in CPatternList. Copy and Equals treat the three groups as independent text
' values.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

   Public Class CPatternSetting
      ''' <summary>
      ''' All three groups start as "", so a newly created setting compares equal to another new
      ''' one.
      ''' </summary>
      Private myGroup1 As String = ""
      Private myGroup2 As String = ""
      Private myGroup3 As String = ""

      <Xml.Serialization.XmlElement( ElementName:="Group1" )> _
      Public Property Group1() As String
         Get
            Return myGroup1
         End Get
         Set( ByVal Value As String )
            myGroup1 = Value
         End Set
      End Property

      <Xml.Serialization.XmlElement( ElementName:="Group2" )> _
      Public Property Group2() As String
         Get
            Return myGroup2
         End Get
         Set( ByVal Value As String )
            myGroup2 = Value
         End Set
      End Property
      <Xml.Serialization.XmlElement( ElementName:="Group3" )> _
      Public Property Group3() As String
         Get
            Return myGroup3
         End Get
         Set( ByVal Value As String )
            myGroup3 = Value
         End Set
      End Property

      ''' <summary>
      ''' Plain string assignment is enough for an independent copy, because the class has no
      ''' object-typed members.
      ''' </summary>
      Public Function Copy() As CPatternSetting
         Dim objGroupPattern As New CPatternSetting
         With objGroupPattern
            .Group1 = Me.Group1
            .Group2 = Me.Group2
            .Group3 = Me.Group3
         End With
         Return objGroupPattern
      End Function

      ''' <summary>
      ''' Checks Group1, then Group2, then Group3, and returns False at the first that differs.
      ''' Because this method takes a CPatternSetting and has no Overrides, the Object.Equals used
      ''' by list lookups is unchanged. objInfo must not be Nothing.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CPatternSetting ) As Boolean
         With objInfo
            If Not Me.Group1.Equals( objInfo.Group1 ) Then
               Return False
            ElseIf Not Me.Group2.Equals( objInfo.Group2 ) Then
               Return False
            ElseIf Not Me.Group3.Equals( objInfo.Group3 ) Then
               Return False
            End If
         End With
         Return True
      End Function
   End Class
End Namespace
