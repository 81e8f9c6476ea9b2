' Holds user-authentication custom pattern settings for XML serialization: a selection object,
' separate copy and scan pattern settings, and an every-user enable flag stored as the text "On"
' or "Off". Copy builds a new instance by calling Copy on each nested object and copying the flag
' string. Equals compares the four values in turn and stops at the first difference.
' IsEveryUserPatternEnable is a Boolean view over the same string field and is left out of the
' XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter

Namespace UserAuth
  Public Class CAuthCustomPatternSetting
#Region "Constant"
    Public Const COMMON_ON = "On"
    Public Const COMMON_OFF = "Off"
#End Region

#Region "Member"
    ' 設定 o 
    Private mySelect As New CPatternSettingSelect

    Private myCopyCustomPattern As New CCustomPatternSetting

    Private myScanCustomPattern As New CCustomPatternSetting

    ''' <summary>
    ''' Defaults to "Off", so a new instance, or one deserialized without this element, reports
    ''' IsEveryUserPatternEnable as False.
    ''' </summary>
    Private myEveryUserPatternEnable As String = COMMON_OFF

#End Region

#Region "Property"
    <XmlElement(ElementName:="Select")> _
    Public Property SelectData() As CPatternSettingSelect
      Get
        Return Me.mySelect
      End Get
      Set(ByVal value As CPatternSettingSelect)
        Me.mySelect = value
      End Set
    End Property

    <XmlElement(ElementName:="CopyCustomPattern")> _
    Public Property CopyCustomPattern() As CCustomPatternSetting
      Get
        Return myCopyCustomPattern
      End Get
      Set(ByVal value As CCustomPatternSetting)
        myCopyCustomPattern = value
      End Set
    End Property

    <XmlElement(ElementName:="ScanCustomPattern")> _
    Public Property ScanCustomPattern() As CCustomPatternSetting
      Get
        Return myScanCustomPattern
      End Get
      Set(ByVal value As CCustomPatternSetting)
        myScanCustomPattern = value
      End Set
    End Property

    ''' <summary>
    ''' Has no XmlElement attribute, so the element name is the property name, and any string is
    ''' accepted here, not just the two constants.
    ''' </summary>
    Public Property EveryUserPatternEnable() As String
      Get
        Return myEveryUserPatternEnable
      End Get
      Set(ByVal value As String)
        myEveryUserPatternEnable = value
      End Set
    End Property
#End Region

#Region "Constructor"

    Public Function Copy() As CAuthCustomPatternSetting
      Dim cpy As New CAuthCustomPatternSetting
      With cpy
        .SelectData = Me.SelectData.Copy
        .CopyCustomPattern = Me.CopyCustomPattern.Copy
        .ScanCustomPattern = Me.ScanCustomPattern.Copy
        .EveryUserPatternEnable = Me.EveryUserPatternEnable
      End With
      Return cpy
    End Function

    ''' <summary>
    ''' Takes the concrete type, so a caller holding the argument as Object reaches Object.Equals
    ''' rather than this comparison.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
      With objInfo
        If Not Me.SelectData.Equals(.SelectData) Then
          Return False
        End If

        If Not Me.CopyCustomPattern.Equals(.CopyCustomPattern) Then
          Return False
        End If

        If Not Me.ScanCustomPattern.Equals(.ScanCustomPattern) Then
          Return False
        End If

        ' String.Equals is ordinal and case-sensitive, so "on" and "On" count as different.
        If Not Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable) Then
          Return False
        End If
      End With
      Return True
    End Function

    <XmlIgnore()> _
    Public Property IsEveryUserPatternEnable() As Boolean
      Get
        ' Only the exact text "On" gives True, so "Off", an empty string or any other value reads
        ' as disabled.
        If myEveryUserPatternEnable = COMMON_ON Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal value As Boolean)
        If value Then
          myEveryUserPatternEnable = COMMON_ON
        Else
          myEveryUserPatternEnable = COMMON_OFF
        End If
      End Set
    End Property

#End Region

  End Class

End Namespace
