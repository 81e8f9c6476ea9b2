' Plain data holders for the common sub-elements of the device data model, mapped by XmlSerializer
' into the "DataObjectV30.Device.Common" XML namespace through their XmlType attribute. Almost
' every value is kept as a String that starts out as an empty string, so no numeric parsing, range
' checking or trimming happens here. Each class pairs a Copy, which builds a fresh default
' instance and fills it property by property, with a typed Equals overload that compares the same
' properties in the same order and stops at the first mismatch. CCommonObtainCondition is the only
' class that nests other objects, and its Copy and Equals pass down into CCommonOffsetRange.
Option Strict On
Imports System.Xml.Serialization

Namespace Common
#Region "CCommonDimension"
  ''' <summary>
  ''' Common/Dimension
  ''' </summary>
  <XmlType(Namespace:="DataObjectV30.Device.Common")> _
  Public Class CCommonDimension
    ''' <summary>x軸方向のドット数</summary>
    Private myX As String = ""
    ''' <summary>x軸方向のドット数</summary>
    Public Property X() As String
      Get
        ' X and Y are kept as text, so Equals treats "640" and "0640" as different even though
        ' they name the same dot count, and nothing here rejects a non-numeric value.
        Return myX
      End Get
      Set(ByVal vData As String)
        myX = vData
      End Set
    End Property

    ''' <summary>y軸方向のドット数</summary>
    Private myY As String = ""
    ''' <summary>y軸方向のドット数</summary>
    Public Property Y() As String
      Get
        Return myY
      End Get
      Set(ByVal vData As String)
        myY = vData
      End Set
    End Property
    ''' <summary>
    ''' 複製する
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CCommonDimension
      'デフォルトインスタンス生成
      Dim returnValue As New CCommonDimension
      ' Each String property is assigned by reference. This still gives an independent clone,
      ' because strings are immutable: setting X on the copy later replaces the reference and
      ' leaves the original untouched.
      With returnValue
        .X = X
        .Y = Y
      End With

      Return returnValue
    End Function

    ''' <summary>
    ''' 等価確認
    ''' </summary>
    ''' <returns>true:同義</returns>
    Public Overloads Function Equals(ByVal objInfo As CCommonDimension) As Boolean
      ' objInfo must not be Nothing, and neither may this object's own properties, because
      ' String.Equals is called on Me's value. The comparison is ordinal and case-sensitive, so
      ' "100" against "100 " returns False at the X check, and Y is never looked at.
      With objInfo
        If Me.X.Equals(.X) = False Then Return False
        If Me.Y.Equals(.Y) = False Then Return False
      End With

      ' Reached only when every compared property matched exactly; an object compared with itself
      ' or with its own Copy ends here.
      Return True
    End Function
  End Class
#End Region

#Region "CCommonCommonGUIFlg"
  ''' <summary>
  ''' Common/CommonGUI
  ''' </summary>
  <XmlType(Namespace:="DataObjectV30.Device.Common")> _
  Public Class CCommonCommonGUIFlg
    ''' <summary>使用状態</summary>
    Private myUsingCommonGui As String = ""
    ''' <summary>使用状態</summary>
    Public Property UsingCommonGui() As String
      Get
        ' The flag is returned exactly as it was stored or deserialized. Nothing in this class
        ' turns it into a Boolean, so any text is accepted.
        Return myUsingCommonGui
      End Get
      Set(ByVal vData As String)
        myUsingCommonGui = vData
      End Set
    End Property

    ''' <summary>ボタンの表示/非表示</summary>
    Private myShowSaveCheck As String = ""
    ''' <summary>ボタンの表示/非表示</summary>
    Public Property ShowSaveCheck() As String
      Get
        Return myShowSaveCheck
      End Get
      Set(ByVal vData As String)
        myShowSaveCheck = vData
      End Set
    End Property

    ''' <summary>ボタンの選択状態</summary>
    Private myUserChecked As String = ""
    ''' <summary>ボタンの選択状態</summary>
    Public Property UserChecked() As String
      Get
        Return myUserChecked
      End Get
      Set(ByVal vData As String)
        myUserChecked = vData
      End Set
    End Property

    ''' <summary>ボタン「上書き保存」を押下時に表示されるタイトル（30文字）</summary>
    Private myTitle As String = ""
    ''' <summary>ボタン「上書き保存」を押下時に表示されるタイトル（30文字）</summary>
    Public Property Title() As String
      Get
        ' The 30-character limit in the summary is not checked by this property; a longer title is
        ' stored, copied and compared unchanged.
        Return myTitle
      End Get
      Set(ByVal vData As String)
        myTitle = vData
      End Set
    End Property

    ''' <summary>言語</summary>
    Private myLanguage As String = ""
    ''' <summary>言語</summary>
    Public Property Language() As String
      Get
        Return myLanguage
      End Get
      Set(ByVal vData As String)
        myLanguage = vData
      End Set
    End Property
    ''' <summary>
    ''' 複製する
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CCommonCommonGUIFlg
      'デフォルトインスタンス生成
      Dim returnValue As New CCommonCommonGUIFlg
      With returnValue
        ' All five flags are copied here and compared again in Equals below. A property added to
        ' the class has to be added to both places, or clones will drop it and equality will
        ' ignore it.
        .UsingCommonGui = UsingCommonGui
        .ShowSaveCheck = ShowSaveCheck
        .UserChecked = UserChecked
        .Title = Title
        .Language = Language
      End With

      Return returnValue
    End Function

    ''' <summary>
    ''' 等価確認
    ''' </summary>
    ''' <returns>true:同義</returns>
    Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
      With objInfo
        ' Checks run in declaration order. For example, two objects that differ only in Language
        ' ("ja" against "JA") pass the first four checks and return False at the last, because the
        ' comparison is case-sensitive.
        If Me.UsingCommonGui.Equals(.UsingCommonGui) = False Then Return False
        If Me.ShowSaveCheck.Equals(.ShowSaveCheck) = False Then Return False
        If Me.UserChecked.Equals(.UserChecked) = False Then Return False
        If Me.Title.Equals(.Title) = False Then Return False
        If Me.Language.Equals(.Language) = False Then Return False
      End With

      Return True
    End Function
  End Class
#End Region

#Region "CCommonCreateCondition"
  ''' <summary>
  ''' Common/CreateCondition
  ''' </summary>
  <XmlType(Namespace:="DataObjectV30.Device.Common")> _
  Public Class CCommonCreateCondition
    ''' <summary>登録番号の自動採番指定</summary>
    Private myAuto As String = ""
    ''' <summary>登録番号の自動採番指定</summary>
    Public Property AutoInfo() As String
      Get
        ' The backing field is called myAuto, but XmlSerializer works from the public property, so
        ' the element name comes from AutoInfo. Renaming the property would change the XML it
        ' reads and writes.
        Return myAuto
      End Get
      Set(ByVal vData As String)
        myAuto = vData
      End Set
    End Property

    ''' <summary>同一登録番号処理</summary>
    Private myOverWrite As String = ""
    ''' <summary>同一登録番号処理</summary>
    Public Property OverWrite() As String
      Get
        Return myOverWrite
      End Get
      Set(ByVal vData As String)
        myOverWrite = vData
      End Set
    End Property
    ''' <summary>
    ''' 複製する
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CCommonCreateCondition
      'デフォルトインスタンス生成
      Dim returnValue As New CCommonCreateCondition
      With returnValue
        ' Both settings are carried over by reference, which for immutable strings gives an
        ' independent clone.
        .AutoInfo = AutoInfo
        .OverWrite = OverWrite
      End With

      Return returnValue
    End Function

    ''' <summary>
    ''' 等価確認
    ''' </summary>
    ''' <returns>true:同義</returns>
    Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
      With objInfo
        If Me.AutoInfo.Equals(.AutoInfo) = False Then Return False
        If Me.OverWrite.Equals(.OverWrite) = False Then Return False
      End With

      Return True
    End Function
  End Class
#End Region

#Region "CCommonDeleteFlg"
  ''' <summary>
  ''' Common/DeleteFlg
  ''' </summary>
  <XmlType(Namespace:="DataObjectV30.Device.Common")> _
  Public Class CCommonDeleteFlg
    ''' <summary>全て削除する指定</summary>
    Private myDeleteAll As String = ""
    ''' <summary>全て削除する指定</summary>
    Public Property DeleteAll() As String
      Get
        ' DeleteAll and DeleteNo are stored as separate strings. This class does not check whether
        ' they make sense together.
        Return myDeleteAll
      End Get
      Set(ByVal vData As String)
        myDeleteAll = vData
      End Set
    End Property

    ''' <summary>削除対象外項目指定</summary>
    Private myDeleteNo As String = ""
    ''' <summary>削除対象外項目指定</summary>
    Public Property DeleteNo() As String
      Get
        Return myDeleteNo
      End Get
      Set(ByVal vData As String)
        myDeleteNo = vData
      End Set
    End Property
    ''' <summary>
    ''' 複製する
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CCommonDeleteFlg
      'デフォルトインスタンス生成
      Dim returnValue As New CCommonDeleteFlg
      With returnValue
        .DeleteAll = DeleteAll
        .DeleteNo = DeleteNo
      End With

      Return returnValue
    End Function

    ''' <summary>
    ''' 等価確認
    ''' </summary>
    ''' <returns>true:同義</returns>
    Public Overloads Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
      With objInfo
        ' DeleteAll is checked before DeleteNo, so a mismatch in DeleteAll returns False without
        ' reading DeleteNo.
        If Me.DeleteAll.Equals(.DeleteAll) = False Then Return False
        If Me.DeleteNo.Equals(.DeleteNo) = False Then Return False
      End With

      Return True
    End Function
  End Class
#End Region

#Region "CCommonHorizontal"
  ''' <summary>
  ''' Common/Horizontal
  ''' </summary>
  <XmlType(Namespace:="DataObjectV30.Device.Common")> _
  Public Class CCommonHorizontal
    ''' <summary>水平情報使用状態</summary>
    Private myEnable As String = ""
    ''' <summary>水平情報使用状態</summary>
    Public Property Enable() As String
      Get
        ' Enable is plain text like the other fields, so any value is accepted and no on/off
        ' meaning is enforced here.
        Return myEnable
      End Get
      Set(ByVal vData As String)
        myEnable = vData
      End Set
    End Property

    ''' <summary>水平方向</summary>
    Private myDirection As String = ""
    ''' <summary>水平方向</summary>
    Public Property Direction() As String
      Get
        Return myDirection
      End Get
      Set(ByVal vData As String)
        myDirection = vData
      End Set
    End Property

    ''' <summary>水平距離[mm]</summary>
    Private myValue As String = ""
    ''' <summary>水平距離[mm]</summary>
    Public Property Value() As String
      Get
        Return myValue
      End Get
      Set(ByVal vData As String)
        myValue = vData
      End Set
    End Property
    ''' <summary>
    ''' 複製する
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CCommonHorizontal
      'デフォルトインスタンス生成
      Dim returnValue As New CCommonHorizontal
      With returnValue
        .Enable = Enable
        .Direction = Direction
        .Value = Value
      End With

      Return returnValue
    End Function

    ''' <summary>
    ''' 等価確認
    ''' </summary>
    ''' <returns>true:同義</returns>
    Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
      ' Value is compared as text, not as a distance: "10" and "10.0" count as different, and so
      ' do "5" and "05".
      With objInfo
        If Me.Enable.Equals(.Enable) = False Then Return False
        If Me.Direction.Equals(.Direction) = False Then Return False
        If Me.Value.Equals(.Value) = False Then Return False
      End With

      Return True
    End Function
  End Class
#End Region

#Region "CCommonHorizontal2"
  ''' <summary>
  ''' Common/Horizontal
  ''' </summary>
  <XmlType(Namespace:="DataObjectV30.Device.Common")> _
  Public Class CCommonHorizontal2
    ''' <summary>水平方向</summary>
    Private myDirection As String = ""
    ''' <summary>水平方向</summary>
    Public Property Direction() As String
      Get
        ' This class holds the same Direction and Value pair as CCommonHorizontal but without
        ' Enable. Its Equals overload takes only CCommonHorizontal2, so the two horizontal types
        ' cannot be compared through these methods.
        Return myDirection
      End Get
      Set(ByVal vData As String)
        myDirection = vData
      End Set
    End Property

    ''' <summary>水平距離[mm]</summary>
    Private myValue As String = ""
    ''' <summary>水平距離[mm]</summary>
    Public Property Value() As String
      Get
        Return myValue
      End Get
      Set(ByVal vData As String)
        myValue = vData
      End Set
    End Property
    ''' <summary>
    ''' 複製する
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CCommonHorizontal2
      'デフォルトインスタンス生成
      Dim returnValue As New CCommonHorizontal2
      With returnValue
        .Direction = Direction
        .Value = Value
      End With

      Return returnValue
    End Function

    ''' <summary>
    ''' 等価確認
    ''' </summary>
    ''' <returns>true:同義</returns>
    Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
      With objInfo
        If Me.Direction.Equals(.Direction) = False Then Return False
        If Me.Value.Equals(.Value) = False Then Return False
      End With

      Return True
    End Function
  End Class
#End Region

#Region "CCommonOffsetRange"
  ''' <summary>
  ''' Common/OffsetRange
  ''' </summary>
  <XmlType(Namespace:="DataObjectV30.Device.Common")> _
  Public Class CCommonOffsetRange
    ''' <summary>開始位置</summary>
    Private myStart As String = ""
    ''' <summary>開始位置</summary>
    Public Property Start() As String
      Get
        ' Start and Length are kept as text. No parsing and no check that Start plus Length stays
        ' inside any bound happens here.
        Return myStart
      End Get
      Set(ByVal vData As String)
        myStart = vData
      End Set
    End Property

    ''' <summary>取得数</summary>
    Private myLength As String = ""
    ''' <summary>取得数</summary>
    Public Property Length() As String
      Get
        Return myLength
      End Get
      Set(ByVal vData As String)
        myLength = vData
      End Set
    End Property
    ''' <summary>
    ''' 複製する
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CCommonOffsetRange
      'デフォルトインスタンス生成
      Dim returnValue As New CCommonOffsetRange
      With returnValue
        .Start = Start
        .Length = Length
      End With

      Return returnValue
    End Function

    ''' <summary>
    ''' 等価確認
    ''' </summary>
    ''' <returns>true:同義</returns>
    Public Overloads Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean
      With objInfo
        ' Start is compared before Length; for example, "0"/"10" against "0"/"20" fails only on
        ' the Length check.
        If Me.Start.Equals(.Start) = False Then Return False
        If Me.Length.Equals(.Length) = False Then Return False
      End With

      Return True
    End Function
  End Class
#End Region

#Region "CCommonObtainCondition"
  ''' <summary>
  ''' Common/ObtainCondition
  ''' </summary>
  <XmlType(Namespace:="DataObjectV30.Device.Common")> _
  Public Class CCommonObtainCondition
    ''' <summary>登録番号から取得／登録名から取得の指定</summary>
    Private myType As String = ""
    ''' <summary>登録番号から取得／登録名から取得の指定</summary>
    Public Property Type() As String
      Get
        ' Type is stored as free text. Nothing in this class makes SpecifiedNo or the two ranges
        ' depend on it.
        Return myType
      End Get
      Set(ByVal vData As String)
        myType = vData
      End Set
    End Property

    ''' <summary>全情報取得時の取得範囲</summary>
    Private myOffsetRange As New CCommonOffsetRange
    ''' <summary>全情報取得時の取得範囲</summary>
    Public Property OffsetRange() As CCommonOffsetRange
      Get
        ' The getter hands back the live nested instance, so changing Start or Length through it
        ' changes this object. The field starts as a new CCommonOffsetRange, so it is never
        ' Nothing unless a caller assigns Nothing.
        Return myOffsetRange
      End Get
      Set(ByVal vData As CCommonOffsetRange)
        myOffsetRange = vData
      End Set
    End Property

    ''' <summary>登録番号指定</summary>
    Private mySpecifiedNo As String = ""
    ''' <summary>登録番号指定</summary>
    Public Property SpecifiedNo() As String
      Get
        Return mySpecifiedNo
      End Get
      Set(ByVal vData As String)
        mySpecifiedNo = vData
      End Set
    End Property

    ''' <summary>登録名でリスト取得時の取得範囲</summary>
    Private myIndexRange As New CCommonOffsetRange
    ''' <summary>登録名でリスト取得時の取得範囲</summary>
    Public Property IndexRange() As CCommonOffsetRange
      Get
        ' IndexRange is a separate CCommonOffsetRange instance from OffsetRange, so editing one
        ' range never changes the other.
        Return myIndexRange
      End Get
      Set(ByVal vData As CCommonOffsetRange)
        myIndexRange = vData
      End Set
    End Property
    ''' <summary>
    ''' 複製する
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CCommonObtainCondition
      'デフォルトインスタンス生成
      Dim returnValue As New CCommonObtainCondition
      With returnValue
        .Type = Type
        ' Calling Copy on each range makes the clone own new range objects. Plain assignment would
        ' leave the clone and the original sharing the same CCommonOffsetRange, so edits to one
        ' would show up in the other. Both ranges must be non-Nothing here.
        .OffsetRange = OffsetRange.Copy
        .SpecifiedNo = SpecifiedNo
        .IndexRange = IndexRange.Copy
      End With

      Return returnValue
    End Function

    ''' <summary>
    ''' 等価確認
    ''' </summary>
    ''' <returns>true:同義</returns>
    Public Overloads Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
      With objInfo
        If Me.Type.Equals(.Type) = False Then Return False
        ' .OffsetRange has the static type CCommonOffsetRange, so the compiler picks the typed
        ' Equals overload, which compares Start and Length, rather than Object.Equals, which
        ' compares references.
        If Me.OffsetRange.Equals(.OffsetRange) = False Then Return False
        If Me.SpecifiedNo.Equals(.SpecifiedNo) = False Then Return False
        If Me.IndexRange.Equals(.IndexRange) = False Then Return False
      End With

      Return True
    End Function
  End Class
#End Region

#Region "CCommonImplementVersion"
  ''' <summary>
  ''' Common/NetworkSetting/ImplementVer
  ''' </summary>
  <XmlType(Namespace:="DataObjectV30.Device.Common")> _
  Public Class CCommonImplementVersion

    ''' <summary>komDevicekit-Coreバージョン</summary>
    Private myCore As String = ""
    ''' <summary>komDevicekit-Coreバージョン</summary>
    Public Property Core() As String
      Get
        ' Version text is compared as a string, so "1.10" and "1.1" are unequal and no version
        ' ordering is implied.
        Return myCore
      End Get
      Set(ByVal vData As String)
        myCore = vData
      End Set
    End Property

    ''' <summary>機種別カスタマイズモジュールバージョン</summary>
    Private myDeviceCustomize As String = ""
    ''' <summary>機種別カスタマイズモジュールバージョン</summary>
    Public Property DeviceCustomize() As String
      Get
        Return myDeviceCustomize
      End Get
      Set(ByVal vData As String)
        myDeviceCustomize = vData
      End Set
    End Property
    ''' <summary>
    ''' 複製する
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CCommonImplementVersion
      'デフォルトインスタンス生成
      Dim returnValue As New CCommonImplementVersion
      With returnValue
        .Core = Core
        .DeviceCustomize = DeviceCustomize
      End With

      Return returnValue
    End Function

    ''' <summary>
    ''' 等価確認
    ''' </summary>
    ''' <returns>true:同義</returns>
    Public Overloads Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
      ' Core is checked before DeviceCustomize; both must match exactly and case-sensitively for
      ' True.
      With objInfo
        If Me.Core.Equals(.Core) = False Then Return False
        If Me.DeviceCustomize.Equals(.DeviceCustomize) = False Then Return False
      End With

      Return True
    End Function
  End Class
#End Region

End Namespace
