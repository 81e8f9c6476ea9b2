' Holds one user-registration custom pattern setting: a selection part, separate custom pattern
' values for copy and scan, and an On/Off flag for applying the pattern to every user. The parts
' serialize as XML elements named Select, CopyCustomPattern and ScanCustomPattern. The flag is
' stored as the text "On" or "Off", and its Boolean view is kept out of XML. Copy clones each part
' through that part's own Copy, and Equals compares the four parts in order, stopping at the first
' difference.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter

Namespace UserAuth

  ''' <summary>
  ''' CS45        FR-U2-V3.3-IR522   ユーザー登録時のカスタムパターン設定(Pattern Setting)クラス
  ''' </summary>
  Public Class CAuthCustomPatternSetting

    '選択部(コピー、スキャン、すべてのユーザに設定)
    Private mySelect As New CPatternSettingSelect
    '選択部によって編集されるカスタムパターン設定値（コピー、スキャン）
    Private myCopyCustomPattern As New CCustomPatternSetting
    Private myScanCustomPattern As New CCustomPatternSetting
    '「すべてのユーザに設定」を選択したか否かを表す値
    Private myEveryUserPatternEnable As String = COMMON_OFF

    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    ''' <summary>選択部(コピー、スキャン、すべてのユーザに設定)</summary>
    <System.Xml.Serialization.XmlElement(ElementName:="Select")> _
    Public Property SelectData() As CPatternSettingSelect
      Get
        Return mySelect
      End Get
      Set(ByVal Value As CPatternSettingSelect)
        mySelect = Value
      End Set
    End Property

    ''' <summary>コピーのカスタムパターン設定</summary>
    <System.Xml.Serialization.XmlElement(ElementName:="CopyCustomPattern")> _
    Public Property CopyCustomPattern() As CCustomPatternSetting
      Get
        Return myCopyCustomPattern
      End Get
      Set(ByVal Value As CCustomPatternSetting)
        myCopyCustomPattern = Value
      End Set
    End Property

    ''' <summary>スキャンのカスタムパターン設定</summary>
    <System.Xml.Serialization.XmlElement(ElementName:="ScanCustomPattern")> _
    Public Property ScanCustomPattern() As CCustomPatternSetting
      Get
        Return myScanCustomPattern
      End Get
      Set(ByVal Value As CCustomPatternSetting)
        myScanCustomPattern = Value
      End Set
    End Property

    ''' <summary>「すべてのユーザに設定」を選択したか否かを表す値（"On":選択済、"Off":未選択）
    ''' ※Sigmaでは"Serial No."のみXMLに出力するため属性ではなくプロパティにしています。
    '''    他の設定セットでは既存クラスを編集する必要があるため、XmlAttributeで対応して下さい。</summary>
    Public Property EveryUserPatternEnable() As String
      Get
        Return myEveryUserPatternEnable
      End Get
      Set(ByVal Value As String)
        myEveryUserPatternEnable = Value
      End Set
    End Property

    ''' <summary>「すべてのユーザに設定」を選択したか否かを表す値（Property)</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEveryUserPatternEnable() As Boolean
      Get
        ' The comparison is exact and case-sensitive, so any other value, such as "on" or "1",
        ' reads as False.
        If myEveryUserPatternEnable = COMMON_ON Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal Value As Boolean)
        ' Writing through the Boolean always stores one of the two constants.
        If Value = True Then
          myEveryUserPatternEnable = COMMON_ON
        Else
          myEveryUserPatternEnable = COMMON_OFF
        End If

      End Set
    End Property

    ''' <summary>自身のコピーを生成します</summary>
    ''' <returns>自身のコピー</returns>
    Public Function Copy() As CAuthCustomPatternSetting
      Dim objInfo As New CAuthCustomPatternSetting
      With objInfo
        ' Each part is cloned through its own Copy so the result shares no mutable setting objects
        ' with this instance; the flag string can be assigned directly because .NET strings are
        ' immutable.
        .SelectData = Me.SelectData.Copy()
        .CopyCustomPattern = Me.CopyCustomPattern.Copy()
        .ScanCustomPattern = Me.ScanCustomPattern.Copy()
        .EveryUserPatternEnable = Me.EveryUserPatternEnable
      End With
      Return objInfo
    End Function

    ''' <summary>自身と指定したオブジェクトが等しいか比較します</summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' <returns>True:等しい False:等しくない</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean

      ' Neither objInfo nor this object's flag string may be Nothing, since their members are read
      ' without a check. Because this overloads rather than overrides Object.Equals, it is chosen
      ' only when the argument's static type is CAuthCustomPatternSetting.
      With objInfo
        If Not (Me.SelectData.Equals(.SelectData)) Then Return False

        If Not (Me.CopyCustomPattern.Equals(.CopyCustomPattern)) Then Return False

        If Not (Me.ScanCustomPattern.Equals(.ScanCustomPattern)) Then Return False

        If Not (Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable)) Then Return False
      End With
      Return True
    End Function

  End Class
End Namespace
