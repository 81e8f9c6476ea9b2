' Holds user-authentication settings for XmlSerializer. One class stores an entry limit kept as
' text, nested auth data, a default auth type that starts as "Device", and an On/Off middle-server
' flag. The other stores a pattern selection, copy and scan custom patterns, and an On/Off
' every-user flag. Each Copy calls Copy on the nested Parameter objects and assigns the strings,
' and each Equals compares fields in order. The Boolean Is… properties read and write the On/Off
' strings and are marked XmlIgnore, so only the strings appear in the XML.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic

Namespace UserAuth

  <XmlType(Namespace:="DataObjectV61.Device.UserAuth")> _
  Public Class CAuthCapability

    ''' <summary>
    ''' MaxEntry is kept as a string with default "0" and is compared as text in Equals, so "0" and
    ''' "00" count as different.
    ''' </summary>
    Private myMaxEntry As String = "0"
    Private myAuthData As New Parameter.CAuthData()
    Private myDefaultAuthType As String

    Private myMiddleServerUse As String = Const_OFF
    Public Const Const_ON As String = "On"
    Public Const Const_OFF As String = "Off"

    Public Const DefaultAuthType_Device As String = "Device"
    Public Const DefaultAuthType_Server As String = "Server"

    Public Property MaxEntry() As String
      Get
        Return Me.myMaxEntry
      End Get
      Set(ByVal value As String)
        Me.myMaxEntry = value
      End Set
    End Property

    Public Property AuthData() As Parameter.CAuthData
      Get
        Return Me.myAuthData
      End Get
      Set(ByVal value As Parameter.CAuthData)
        Me.myAuthData = value
      End Set
    End Property

    ''' <summary>
    ''' デフォルト認証の設定
    ''' </summary>
    Public Property DefaultAuthType() As String
      Get
        Return Me.myDefaultAuthType
      End Get
      Set(ByVal value As String)
        Me.myDefaultAuthType = value
      End Set
    End Property

    ''' <summary>
    ''' ２次認証の状態
    ''' あれば、２次認証が有効
    ''' </summary>
    Public Property MiddleServerUse() As String
      Get
        Return Me.myMiddleServerUse
      End Get
      Set(ByVal value As String)
        Me.myMiddleServerUse = value
      End Set
    End Property

    ''' <summary>
    ''' Sets DefaultAuthType to "Device". Without this the field would be Nothing, and Equals would
    ''' throw when it calls DefaultAuthType.Equals.
    ''' </summary>
    Public Sub New()
      Me.myDefaultAuthType = DefaultAuthType_Device
    End Sub

    Public Function Copy() As CAuthCapability
      Dim intNew As New CAuthCapability

      With intNew
        .MaxEntry = Me.MaxEntry
        .AuthData = Me.AuthData.Copy()
        .DefaultAuthType = Me.DefaultAuthType
        .MiddleServerUse = Me.MiddleServerUse
      End With
      Return intNew
    End Function

    ''' <summary>
    ''' Compares fields in order with case-sensitive string Equals and the nested AuthData's own
    ''' Equals, and returns False at the first mismatch. objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean

      With objInfo
        If Me.MaxEntry.Equals(.MaxEntry) = False Then
          Return False
        End If

        If Me.AuthData.Equals(.AuthData) = False Then
          Return False
        End If

        If Me.DefaultAuthType.Equals(.DefaultAuthType) = False Then
          Return False
        End If

        If Me.MiddleServerUse.Equals(.MiddleServerUse) = False Then
          Return False
        End If
      End With
      Return True
    End Function

    <XmlIgnore()> _
    Public Property IsMiddleServerUse() As Boolean
      Get
        ' An empty or Nothing field is rewritten to "Off", so reading this property can change the
        ' stored string, and later serialization then writes "Off".
        If String.IsNullOrEmpty(myMiddleServerUse) Then
          myMiddleServerUse = Const_OFF
        End If

        ' The match is exact and case-sensitive, so "on" or "ON" read as False.
        If myMiddleServerUse.Equals(Const_ON) Then
          '２次認証は有効 
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal value As Boolean)
        If value = True Then
          myMiddleServerUse = Const_ON
        Else
          myMiddleServerUse = Const_OFF
        End If
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Its three nested settings serialize under the element names Select, CopyCustomPattern and
  ''' ScanCustomPattern, as set by XmlElement. The every-user flag is kept as an On/Off string with
  ''' default "Off".
  ''' </summary>
  Public Class CAuthCustomPatternSetting

    Private mySelect As New Parameter.CPatternSettingSelect
    Private myCopyCustomPattern As New Parameter.CCustomPatternSetting
    Private myScanCustomPattern As New Parameter.CCustomPatternSetting
    Private myEveryUserPatternEnable As String = COMMON_OFF

    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    ''' <summary>
    ''' In the XML this element is named Select, while in code the property is SelectData.
    ''' </summary>
    <XmlElement(ElementName:="Select")> _
    Public Property SelectData() As Parameter.CPatternSettingSelect
      Get
        Return mySelect
      End Get
      Set(ByVal value As Parameter.CPatternSettingSelect)
        mySelect = value
      End Set
    End Property

    <XmlElement(ElementName:="CopyCustomPattern")> _
    Public Property CopyCustomPattern() As Parameter.CCustomPatternSetting
      Get
        Return myCopyCustomPattern
      End Get
      Set(ByVal value As Parameter.CCustomPatternSetting)
        myCopyCustomPattern = value
      End Set
    End Property

    <XmlElement(ElementName:="ScanCustomPattern")> _
    Public Property ScanCustomPattern() As Parameter.CCustomPatternSetting
      Get
        Return myScanCustomPattern
      End Get
      Set(ByVal value As Parameter.CCustomPatternSetting)
        myScanCustomPattern = value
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

    Public Sub New()

    End Sub


    ''' <summary>
    ''' SelectData and both custom patterns get new objects from their Copy methods. The flag string
    ''' is assigned directly.
    ''' </summary>
    Public Function Copy() As CAuthCustomPatternSetting

      Dim intNew As New CAuthCustomPatternSetting

      With intNew
        .SelectData = Me.SelectData.Copy
        .CopyCustomPattern = Me.CopyCustomPattern.Copy
        .ScanCustomPattern = Me.ScanCustomPattern.Copy
        .EveryUserPatternEnable = Me.EveryUserPatternEnable
      End With

      Return intNew

    End Function

    'equals
    Public Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean

      With objInfo
        If Me.SelectData.Equals(.SelectData) = False Then
          Return False
        End If

        If Me.CopyCustomPattern.Equals(.CopyCustomPattern) = False Then
          Return False
        End If

        If Me.ScanCustomPattern.Equals(.ScanCustomPattern) = False Then
          Return False
        End If

        If Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable) = False Then
          Return False
        End If
      End With

      Return True
    End Function



    <XmlIgnore()> _
    Public Property IsEveryUserPatternEnable() As Boolean
      Get
        ' Reads True only for exactly "On". Unlike IsMiddleServerUse, this getter leaves an empty
        ' or Nothing field unchanged and reads it as False.
        If myEveryUserPatternEnable = COMMON_ON Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal value As Boolean)
        If value = True Then
          myEveryUserPatternEnable = COMMON_ON
        Else
          myEveryUserPatternEnable = COMMON_OFF
        End If
      End Set
    End Property

  End Class

End Namespace
