' Groups a user's pattern selection, separate copy and scan custom pattern objects, and a string
' flag for whether the every-user pattern is enabled. The constructor creates all three child
' objects and sets the flag to "Off", so Copy and Equals can call into the children of a fresh
' instance without null checks. Copy builds its result by asking each child for its own Copy.
' Equals checks the same four members in turn and returns False at the first difference.
' IsEveryUserPatternEnable is a Boolean view over the string flag.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter
Namespace UserAuth
''' <summary>
''' Per-user copy and scan pattern options. Unlike the classes beside it, this class has no
''' XmlTypeAttribute, so it gets no DataObjectV515s namespace of its own.
''' </summary>
Public Class CAuthCustomPatternSetting

  '-----------------------------------------------------------------------
  '   Const
  '-----------------------------------------------------------------------
  Public Const COMMON_ON As String = "On"
  ''' <summary>
  ''' These two strings are the only values the Boolean setter ever writes into the flag, and the
  ''' XML form carries them as text.
  ''' </summary>
  Public Const COMMON_OFF As String = "Off"

#Region "Attributes"

  '-----------------------------------------------------------------------
  '   Attributes
  '-----------------------------------------------------------------------
  Private mySelect As CPatternSettingSelect
  Private myCopyCustomPattern As CCustomPatternSetting
  Private myScanCustomPattern As CCustomPatternSetting
  ''' <summary>
  ''' This flag is serialized as text, and with no XmlElement attribute its element name is the
  ''' property name, EveryUserPatternEnable.
  ''' </summary>
  Private myEveryUserPatternEnable As String

#End Region

#Region " Property"
  '-----------------------------------------------------------------------
  '   Property
  '-----------------------------------------------------------------------
  <XmlElement(ElementName:="Select")>
  Public Property SelectData() As CPatternSettingSelect
    Get
      Return Me.mySelect
    End Get
    Set(ByVal value As CPatternSettingSelect)
      Me.mySelect = value
    End Set
  End Property

  <XmlElement(ElementName:="CopyCustomPattern")>
  Public Property CopyCustomPattern() As CCustomPatternSetting
    Get
      Return Me.myCopyCustomPattern
    End Get
    Set(ByVal value As CCustomPatternSetting)
      Me.myCopyCustomPattern = value
    End Set
  End Property

  <XmlElement(ElementName:="ScanCustomPattern")>
  Public Property ScanCustomPattern() As CCustomPatternSetting
    Get
      Return Me.myScanCustomPattern
    End Get
    Set(ByVal value As CCustomPatternSetting)
      Me.myScanCustomPattern = value
    End Set
  End Property

  Public Property EveryUserPatternEnable() As String
    Get
      Return Me.myEveryUserPatternEnable
    End Get
    Set(ByVal value As String)
      Me.myEveryUserPatternEnable = value
    End Set
  End Property

#End Region

#Region " Constructor "
  '-----------------------------------------------------------------------
  '   Constructor
  '-----------------------------------------------------------------------
  Public Sub New()
    mySelect = New CPatternSettingSelect
    myCopyCustomPattern = New CCustomPatternSetting
    myScanCustomPattern = New CCustomPatternSetting
    myEveryUserPatternEnable = COMMON_OFF
  End Sub

#End Region

#Region " Method "
  '-----------------------------------------------------------------------
  '   Copy Method
  '-----------------------------------------------------------------------
  Public Function Copy() As CAuthCustomPatternSetting

    '-----------------------------------------------------------------------
    '   Object new Instance
    '-----------------------------------------------------------------------
    Dim objCopy As CAuthCustomPatternSetting = New CAuthCustomPatternSetting

    With objCopy
      ' Children come from their own Copy methods, so how deep this copy goes depends on those
      ' methods. The string flag can be assigned directly because .NET strings are immutable.
      .SelectData = Me.SelectData.Copy
      .CopyCustomPattern = Me.CopyCustomPattern.Copy()
      .ScanCustomPattern = Me.ScanCustomPattern.Copy()
      .EveryUserPatternEnable = Me.EveryUserPatternEnable
    End With

    '-----------------------------------------------------------------------
    '   Object Result
    '-----------------------------------------------------------------------
    Return objCopy
  End Function

  '-----------------------------------------------------------------------
  '   Equals Method
  '-----------------------------------------------------------------------
  Public Overloads Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
    With objInfo
      ' The check fails at the first differing member. objInfo must not be Nothing, and
      ' SelectData, both patterns and the flag must be non-Nothing on this side.
      If (False = Me.SelectData.Equals(.SelectData)) Then Return False
      If (False = Me.CopyCustomPattern.Equals(.CopyCustomPattern)) Then Return False
      If (False = Me.ScanCustomPattern.Equals(.ScanCustomPattern)) Then Return False
      If (False = Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable)) Then Return False
    End With
    Return True
  End Function
#End Region

#Region " Utility Property"
  <XmlIgnore()> _
  Public Property IsEveryUserPatternEnable() As Boolean
    Get
      ' This is an exact, case-sensitive match: "On" gives True, while "on", "" or Nothing give
      ' False.
      If Me.myEveryUserPatternEnable = COMMON_ON Then
        Return True
      Else
        Return False
      End If
    End Get
    Set(ByVal value As Boolean)
      If value Then
        ' Setting always normalizes the stored text, e.g. assigning False leaves "Off" whatever
        ' text was stored before.
        Me.myEveryUserPatternEnable = COMMON_ON
      Else
        Me.myEveryUserPatternEnable = COMMON_OFF
      End If
    End Set
  End Property

#End Region
End Class
End Namespace
