' Holds user-auth data objects for middle-server screens and track records, each with a Copy built
' from its members' own Copy methods and an Equals that compares members in turn. CMiddleServerInf
' owns a CMiddleServerList and a CScreenInf, which owns a link button list and an authentication
' object. Their constructors create these members, so Copy and Equals can walk the tree without
' null checks. CTrackInfo wraps one track's setting, counter and edit flag, derives its state
' checks from that flag, and writes itself as a tab-separated row matching the shared header.
' CTrackInfoCollection adds lookups by track ID or name, collection-wide checks and the copy-paste
' interface.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth.Parameter

Namespace UserAuth
  <XmlTypeAttribute(Namespace:="DataObjectV64s.Device.UserAuth")> _
  Public Class CMiddleServerInf
    Private myLanguage As String
    Private myMiddleServerList As CMiddleServerList
    Private myScreenInf As CScreenInf
    ''' <summary>
    ''' Language
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Language() As String
      Set(ByVal value As String)
        myLanguage = value
      End Set
      Get
        Return myLanguage
      End Get
    End Property
    ''' <summary>
    ''' MiddleServerList
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MiddleServerList() As CMiddleServerList
      Set(ByVal value As CMiddleServerList)
        myMiddleServerList = value
      End Set
      Get
        Return myMiddleServerList
      End Get
    End Property
    ''' <summary>
    ''' ScreenInf
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ScreenInf() As CScreenInf
      Set(ByVal value As CScreenInf)
        myScreenInf = value
      End Set
      Get
        Return myScreenInf
      End Get
    End Property
    ''' <summary>
    ''' Initialize
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
      ' Creates all three members up front, so Copy and Equals, which dereference them without
      ' checks, work on a fresh instance.
      myLanguage = ""
      myMiddleServerList = New CMiddleServerList
      myScreenInf = New CScreenInf
    End Sub
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CMiddleServerInf
      ' Assigning to the function name sets the return value; the With block then fills the new
      ' instance, duplicating the server list and screen data through their own Copy methods.
      Copy = New CMiddleServerInf
      With Copy
        .Language = Language
        .MiddleServerList = MiddleServerList.Copy
        .ScreenInf = ScreenInf.Copy
      End With
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing. The parts are compared in the order Language, server list,
    ''' screen info, and the first difference returns False; Language is compared ordinally and
    ''' case-sensitively.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
      With objInfo
        If Language.Equals(.Language) = False Then
          Return False
        End If
        If MiddleServerList.Equals(.MiddleServerList) = False Then
          Return False
        End If
        If ScreenInf.Equals(.ScreenInf) = False Then
          Return False
        End If
      End With
      Return True
    End Function
  End Class
  ''' <summary>
  ''' CMiddleServerList
  ''' </summary>
  ''' <remarks></remarks>
  <XmlTypeAttribute(Namespace:="DataObjectV64s.Device.UserAuth")> _
  Public Class CMiddleServerList
    Inherits CollectionBase
    ''' <summary>
    ''' Item
    ''' </summary>
    ''' <param name="index"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
      Get
        ' index must be between 0 and Count - 1, otherwise the inner list throws
        ' ArgumentOutOfRangeException.
        Return CType(List.Item(index), CMiddleServerControl)
      End Get
      Set(ByVal value As CMiddleServerControl)
        List.Item(index) = value
      End Set
    End Property
    ''' <summary>
    ''' Add
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CMiddleServerControl) As Integer
      ' Returns the zero-based index where the element was appended, for example 0 for the first
      ' Add on an empty list.
      Return List.Add(value)
    End Function
    ''' <summary>
    ''' IndexOf
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
      Return List.IndexOf(value)
    End Function
    ''' <summary>
    ''' Insert
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
      ' index may equal Count, which appends at the end; elements from index onward shift up by
      ' one.
      List.Insert(index, value)
    End Sub
    ''' <summary>
    ''' Remove
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CMiddleServerControl)
      ' Removes only the first matching element; any later duplicates stay in the list.
      List.Remove(value)
    End Sub
    ''' <summary>
    ''' Contains
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
      Return List.Contains(value)
    End Function
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CMiddleServerList
      Copy = New CMiddleServerList
      For i As Integer = 0 To Me.Count - 1 Step 1
        ' Items are appended in index order, so the copy keeps the original order and each slot
        ' holds the result of that element's Copy.
        Copy.Add(Me.Item(i).Copy)
      Next
    End Function
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
      ' Nothing or a different count gives False at once. Otherwise elements are compared pairwise
      ' by index, so equal contents in another order are unequal and two empty lists are equal.
      If objInfo Is Nothing Then
        Return False
      End If
      If objInfo.Count <> Me.Count Then
        Return False
      End If
      For i As Integer = 0 To Me.Count - 1 Step 1
        If objInfo.Item(i).Equals(Me.Item(i)) = False Then
          Return False
        End If
      Next
      Return True
    End Function
  End Class
  ''' <summary>
  ''' CScreenInf
  ''' </summary>
  ''' <remarks></remarks>
  <XmlTypeAttribute(Namespace:="DataObjectV64s.Device.UserAuth")> _
  Public Class CScreenInf
    Private myID As String
    Private myMessage As String
    Private myType As String
    Private myLinkButtonList As CLinkButtonList
    Private myAutheintication As CMiddleServerAuthentication
    ''' <summary>
    ''' ID
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ID() As String
      Set(ByVal value As String)
        myID = value
      End Set
      Get
        Return myID
      End Get
    End Property
    ''' <summary>
    ''' Message
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Message() As String
      Set(ByVal value As String)
        myMessage = value
      End Set
      Get
        Return myMessage
      End Get
    End Property
    ''' <summary>
    ''' Type
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Type() As String
      Set(ByVal value As String)
        myType = value
      End Set
      Get
        Return myType
      End Get
    End Property
    ''' <summary>
    ''' LinkButtonList
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LinkButtonList() As CLinkButtonList
      Set(ByVal value As CLinkButtonList)
        myLinkButtonList = value
      End Set
      Get
        Return myLinkButtonList
      End Get
    End Property
    ''' <summary>
    ''' Autheintication
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Autheintication() As CMiddleServerAuthentication
      Set(ByVal value As CMiddleServerAuthentication)
        myAutheintication = value
      End Set
      Get
        Return myAutheintication
      End Get
    End Property
    ''' <summary>
    ''' Initialize
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
      ' Text fields start empty and the nested objects are created, so Copy and Equals can call
      ' into every member of a fresh instance.
      myID = ""
      myMessage = ""
      myType = ""
      myLinkButtonList = New CLinkButtonList
      myAutheintication = New CMiddleServerAuthentication
    End Sub
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CScreenInf
      Copy = New CScreenInf
      With Copy
        .ID = ID
        .Message = Message
        .Type = Type
        ' LinkButtonList and Autheintication go through their own Copy; the three strings are
        ' assigned directly, which is enough since .NET strings are immutable.
        .LinkButtonList = LinkButtonList.Copy
        .Autheintication = Autheintication.Copy
      End With
    End Function
    ''' <summary>
    ''' CScreenInf
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CScreenInf) As Boolean
      ' objInfo must not be Nothing, and ID, Message and Type must not be Nothing on this side
      ' because Equals is called on them. Comparisons run in declaration order and stop at the
      ' first mismatch.
      With objInfo
        If ID.Equals(.ID) = False Then
          Return False
        End If
        If Message.Equals(.Message) = False Then
          Return False
        End If
        If Type.Equals(.Type) = False Then
          Return False
        End If
        If LinkButtonList.Equals(.LinkButtonList) = False Then
          Return False
        End If
        If Autheintication.Equals(.Autheintication) = False Then
          Return False
        End If
      End With
      Return True
    End Function

  End Class


  ''' <summary>
  ''' Mapped to the XML type name TrackInfo with no namespace, unlike the other types here.
  ''' </summary>
  <XmlType("TrackInfo")> _
  Public Class CTrackInfo

    Private myTrackSetting As CTrackSetting
    Private myTrackCounter As CTrackCounter
    ''' <summary>
    ''' Edit state of this record; IsEntry, IsEdited, IsError, IsDeleted and IsExist are all derived
    ''' from it.
    ''' </summary>
    Private myEditFlag As Common.CEnumDefine.EEditFlag
    ''' <summary>
    ''' A Boolean kept as text. The constructor and SetDefault store False through CType, and
    ''' IsExecuteCounterClear converts in both directions.
    ''' </summary>
    Private myExecuteCounterClear As String
    ''' <summary>
    ''' Display switch kept only in memory: IsDisplayValue is XmlIgnore, and Copy carries it over,
    ''' but Equals does not compare it.
    ''' </summary>
    Private myIsDisplay As Boolean = True
    ''' <summary>
    ''' Column names for the tab-separated package header, shared by all instances and filled once
    ''' in the shared constructor; their order must match the fields written by
    ''' GetPackageDataRecord.
    ''' </summary>
    Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection()

    ''' <summary>
    ''' 全てのユーザー情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TrackSetting() As CTrackSetting
      Get
        Return Me.myTrackSetting
      End Get
      Set(ByVal value As CTrackSetting)
        Me.myTrackSetting = value
      End Set
    End Property
    ''' <summary>
    ''' ユーザー情報のカウンター値
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TrackCounter() As CTrackCounter
      Get
        Return Me.myTrackCounter
      End Get
      Set(ByVal value As CTrackCounter)
        Me.myTrackCounter = value
      End Set
    End Property
    Public Property EditFlag() As Common.CEnumDefine.EEditFlag
      Get
        Return Me.myEditFlag
      End Get
      Set(ByVal value As Common.CEnumDefine.EEditFlag)
        Me.myEditFlag = value
      End Set
    End Property
    Public Property ExecuteCounterClear() As String
      Get
        Return Me.myExecuteCounterClear
      End Get
      Set(ByVal value As String)
        Me.myExecuteCounterClear = value
      End Set
    End Property

    ''' <summary>
    ''' インスタンシエート
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
      myTrackSetting = New CTrackSetting
      myTrackCounter = New CTrackCounter
      ' A new record starts as NotRegistered, for which IsEntry, IsEdited, IsError and IsExist all
      ' return False.
      myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
      ' CType of False to String gives the text False, which IsExecuteCounterClear converts back
      ' to False.
      myExecuteCounterClear = CType(False, String)
    End Sub

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTrackInfo
      Copy = New CTrackInfo
      With Copy
        ' Setting and counter are duplicated through their own Copy; the edit flag, counter-clear
        ' text and display switch are copied as values.
        .TrackSetting = Me.TrackSetting.Copy
        .TrackCounter = Me.TrackCounter.Copy
        .EditFlag = Me.EditFlag
        .ExecuteCounterClear = Me.ExecuteCounterClear
        .IsDisplayValue = Me.IsDisplayValue
      End With
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CTrackInfo) As Boolean
      ' objInfo must not be Nothing. Only the setting, the counter and the counter-clear text are
      ' compared; EditFlag and IsDisplayValue are left out, so an edited copy with the same data
      ' still compares equal.
      With objInfo
        If Me.TrackSetting.Equals(.TrackSetting) = False Then
          Return False
        End If
        If Me.TrackCounter.Equals(.TrackCounter) = False Then
          Return False
        End If
        If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then
          Return False
        End If
      End With
      Return True
    End Function

    ''' <summary>
    ''' Resets the nested setting and counter in place through their own SetDefault, and puts this
    ''' record's own fields back to the values the constructor uses.
    ''' </summary>
    Public Sub SetDefault()
      Me.myTrackSetting.SetDefault()
      Me.myTrackCounter.SetDefault()
      Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
      Me.myExecuteCounterClear = CType(False, String)
      Me.myIsDisplay = True
    End Sub

    Public Function IsEntry() As Boolean

      ' Registered and the three edit flags count as an entry, including Deleted, so a record
      ' marked for deletion is still an entry. Any other flag, such as NotRegistered or an error
      ' flag, gives False.
      Select Case Me.myEditFlag
        Case Common.CEnumDefine.EEditFlag.Modified, _
                    Common.CEnumDefine.EEditFlag.Appended, _
                    Common.CEnumDefine.EEditFlag.Deleted, _
                    Common.CEnumDefine.EEditFlag.Registered
          Return True
        Case Else
          Return False
      End Select
    End Function

    Public Function IsEdited() As Boolean
      ' Same as IsEntry minus Registered: only records changed since registration, including
      ' Deleted ones, count as edited.
      Select Case Me.myEditFlag
        Case Common.CEnumDefine.EEditFlag.Modified, _
          Common.CEnumDefine.EEditFlag.Appended, _
          Common.CEnumDefine.EEditFlag.Deleted
          Return True
        Case Else
          Return False
      End Select
    End Function

    Public Function IsError() As Boolean

      ' Both the plain error flag and the duplicate error flag count as an error.
      Select Case Me.myEditFlag
        Case Common.CEnumDefine.EEditFlag.OnError, _
             Common.CEnumDefine.EEditFlag.OnErrorDuplicate
          Return True
      End Select
      Return False

    End Function

    Public Function IsDeleted() As Boolean

      Select Case Me.myEditFlag
        Case Common.CEnumDefine.EEditFlag.Deleted
          Return True
      End Select
      Return False

    End Function
    Public Function IsExist() As Boolean
      ' Or evaluates both calls. A record exists when it is an entry or in an error state, so only
      ' flags outside both sets, such as NotRegistered, give False.
      Return IsEntry() Or IsError()
    End Function

#Region "Extension Information"
    <XmlIgnore()> _
    Public Property IsExecuteCounterClear() As Boolean
      Get
        ' Uses VB's Boolean conversion of the stored text, so True and False round-trip; text that
        ' cannot be converted raises InvalidCastException.
        Return CType(Me.myExecuteCounterClear, Boolean)
      End Get
      Set(ByVal Value As Boolean)
        Me.myExecuteCounterClear = CType(Value, String)
      End Set
    End Property

    <XmlIgnore()> _
    Public Property IsDisplayValue() As Boolean
      Get
        Return Me.myIsDisplay
      End Get
      Set(ByVal Value As Boolean)
        Me.myIsDisplay = Value
      End Set
    End Property

    ''' <summary>
    ''' Runs once before the type is first used and fills the 29 column names; GetPackageHeader
    ''' relies on this collection not being empty.
    ''' </summary>
    Shared Sub New()
      m_PackageDataName.Add("TrackNo")
      m_PackageDataName.Add("TrackType")
      m_PackageDataName.Add("TrackName")
      m_PackageDataName.Add("TrackInfo")
      m_PackageDataName.Add("TrackPassword")
      m_PackageDataName.Add("TotalPrintLimitOn")
      m_PackageDataName.Add("TotalPrintLimit")
      m_PackageDataName.Add("BoxNumberLimitOn")
      m_PackageDataName.Add("BoxNumberLimit")
      m_PackageDataName.Add("BwPrintLimitOn")
      m_PackageDataName.Add("BwPrintPrint")
      m_PackageDataName.Add("BwPrintLimit")
      m_PackageDataName.Add("ColorPrintLimitOn")
      m_PackageDataName.Add("ColorPrintPrint")
      m_PackageDataName.Add("ColorPrintLimit")
      m_PackageDataName.Add("ColorSend")
      m_PackageDataName.Add("AccountStop")
      m_PackageDataName.Add("CreateConditionAuto")
      m_PackageDataName.Add("ChangePassFlg")
      m_PackageDataName.Add("FunctionLimitPrint")
      m_PackageDataName.Add("FunctionLimitPrintSend")
      m_PackageDataName.Add("FunctionLimitScan")
      m_PackageDataName.Add("FunctionLimitCopy")
      m_PackageDataName.Add("FunctionLimitFaxSend")
      m_PackageDataName.Add("CopyCustomPatternEnable")
      m_PackageDataName.Add("CopyCustomPatternCustomPattern")
      m_PackageDataName.Add("ScanCustomPatternEnable")
      m_PackageDataName.Add("ScanCustomPatternCustomPattern")
      m_PackageDataName.Add("BoxOperation")
    End Sub

    Public Shared Function GetPackageHeader() As String
      Dim buf As New System.Text.StringBuilder()
      ' Every name except the last is followed by a tab, and the last is appended bare, so 29
      ' names yield 28 tabs and no trailing separator.
      For ii As Integer = 0 To m_PackageDataName.Count - 2
        buf.Append(m_PackageDataName.Item(ii) + vbTab)
      Next ii
      buf.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
      Return buf.ToString()
    End Function

    ''' <summary>
    ''' Builds one tab-separated row whose 29 fields line up with GetPackageHeader. Column 1 (header
    ''' TrackNo) carries TrackID, column 18 (CreateConditionAuto) carries the IsAppend argument, and
    ''' every field but the last ends with a tab.
    ''' </summary>
    Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
      Dim buf As New System.Text.StringBuilder()
      buf.Append(TrackSetting.TrackID + vbTab)
      buf.Append(TrackSetting.TrackType + vbTab)
      buf.Append(TrackSetting.TrackName + vbTab)
      buf.Append(TrackSetting.TrackInfo + vbTab)
      buf.Append(TrackSetting.TrackPassword + vbTab)

      buf.Append(TrackSetting.TotalPrint.LimitOn + vbTab)
      buf.Append(TrackSetting.TotalPrint.Limit + vbTab)
      buf.Append(TrackSetting.BoxNumberLimit.LimitOn + vbTab)
      buf.Append(TrackSetting.BoxNumberLimit.Limit + vbTab)
      buf.Append(TrackSetting.BwPrint.LimitOn + vbTab)
      buf.Append(TrackSetting.BwPrint.Print + vbTab)
      buf.Append(TrackSetting.BwPrint.Limit + vbTab)
      buf.Append(TrackSetting.ColorPrint.LimitOn + vbTab)
      buf.Append(TrackSetting.ColorPrint.Print + vbTab)
      buf.Append(TrackSetting.ColorPrint.Limit + vbTab)
      buf.Append(TrackSetting.ColorSend.Send + vbTab)
      buf.Append(TrackSetting.AccountStop + vbTab)
      buf.Append(IsAppend.ToString() + vbTab)
      ' ChangePassFlg column: False only when TrackPassword is Nothing; an empty password string
      ' still writes True.
      If (TrackSetting.TrackPassword Is Nothing) Then
        buf.Append(System.Boolean.FalseString)
      Else
        buf.Append(System.Boolean.TrueString)
      End If
      buf.Append(vbTab)
      buf.Append(CStr(Me.TrackSetting.FunctionLimit.EnablePrint2) + vbTab)
      buf.Append(CStr(Me.TrackSetting.FunctionLimit.EnablePrintSend2) + vbTab)
      buf.Append(CStr(Me.TrackSetting.FunctionLimit.EnableScan2) + vbTab)
      buf.Append(CStr(Me.TrackSetting.FunctionLimit.EnableCopy2) + vbTab)
      buf.Append(CStr(Me.TrackSetting.FunctionLimit.EnableFaxSend2) + vbTab)
      buf.Append(CStr(Me.TrackSetting.CopyCustomPattern.Enable) + vbTab)
      ' When the copy custom pattern is disabled, an empty field is written so the column count
      ' stays the same; a tab follows in both branches.
      If Me.TrackSetting.CopyCustomPattern.IsEnable Then
        buf.Append(Me.TrackSetting.CopyCustomPattern.CustomPattern + vbTab)
      Else
        buf.Append(vbTab)
      End If

      buf.Append(CStr(Me.TrackSetting.ScanCustomPattern.Enable) + vbTab)
      ' Same empty-field rule for the scan custom pattern.
      If Me.TrackSetting.ScanCustomPattern.IsEnable Then
        buf.Append(Me.TrackSetting.ScanCustomPattern.CustomPattern + vbTab)
      Else
        buf.Append(vbTab)
      End If
      ' Nothing, empty or Public all write Public, and any other value writes Delete. No tab
      ' follows, because this is the last column.
      If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse Me.TrackSetting.BoxOperation = "Public" Then
        buf.Append("Public")
      Else
        buf.Append("Delete")
      End If

      Return buf.ToString()
    End Function

#End Region

  End Class
  ''' <summary>
  ''' CTrackInfo Collection
  ''' </summary>
  ''' <remarks></remarks>
  <XmlTypeAttribute(Namespace:="DataObjectV64s.Device.UserAuth")> _
  Public Class CTrackInfoCollection
    Inherits CollectionBase
    Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable
    ''' <summary>
    ''' Item
    ''' </summary>
    ''' <param name="index"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CTrackInfo
      Get
        ' index must be between 0 and Count - 1, otherwise the inner list throws
        ' ArgumentOutOfRangeException.
        Return CType(List.Item(index), CTrackInfo)
      End Get
      Set(ByVal value As CTrackInfo)
        List.Item(index) = value
      End Set
    End Property
    ''' <summary>
    ''' Add
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CTrackInfo) As Integer
      Return List.Add(value)
    End Function
    ''' <summary>
    ''' IndexOf
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CTrackInfo) As Integer
      Return List.IndexOf(value)
    End Function
    ''' <summary>
    ''' Insert
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
      List.Insert(index, value)
    End Sub
    ''' <summary>
    ''' Remove
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CTrackInfo)
      List.Remove(value)
    End Sub
    ''' <summary>
    ''' Contains
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CTrackInfo) As Boolean
      Return List.Contains(value)
    End Function
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTrackInfoCollection
      ' Each element is copied through CTrackInfo.Copy and appended in order, so the new
      ' collection holds no CTrackInfo instance from this one.
      Copy = New CTrackInfoCollection
      For i As Integer = 0 To Me.Count - 1 Step 1
        Copy.Add(Me.Item(i).Copy)
      Next
    End Function
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
      ' Pairwise by index after a count check, using CTrackInfo.Equals, which ignores EditFlag and
      ' the display switch; order matters, and Nothing gives False.
      If objInfo Is Nothing Then
        Return False
      End If
      If objInfo.Count <> Me.Count Then
        Return False
      End If
      For i As Integer = 0 To Me.Count - 1 Step 1
        If objInfo.Item(i).Equals(Me.Item(i)) = False Then
          Return False
        End If
      Next
      Return True
    End Function

    ''' <summary>
    ''' TrackIDをキーとしたCTrackInfoの取得
    ''' </summary>
    ''' <param name="TrackID"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
      Get
        For index As Integer = 0 To Me.Count - 1
          Dim parsedID As Integer
          ' TrackID is text, so each one is parsed first. IDs that are not integers are skipped,
          ' and text such as 007 matches 7; the first match wins, and Nothing means no match.
          If Integer.TryParse(Me.Item(index).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then
            Return Me.Item(index)
          End If
        Next
        Return Nothing
      End Get
    End Property

    ''' <summary>
    ''' TrackNameをキーとしたCTrackInfoの取得
    ''' </summary>
    ''' <param name="TrackName"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
      Get
        ' Nothing or an empty name returns Nothing without scanning, so a record with an empty
        ' TrackName is never found this way.
        If TrackName Is Nothing OrElse "".Equals(TrackName) Then
          Return Nothing
        End If

        For index As Integer = 0 To Me.Count - 1
          ' Ordinal, case-sensitive match; the first record with this name is returned.
          If TrackName.Equals(Me.Item(index).TrackSetting.TrackName) Then
            Return Me.Item(index)
          End If
        Next
        Return Nothing
      End Get
    End Property
#Region "Extension Information"
    Public Function GetEntryCount() As Integer
      Dim retVal As Integer = 0
      For i As Integer = 0 To Me.Count - 1
        ' Counts only Registered records; Modified, Appended and Deleted ones, which IsEntry would
        ' accept, are not counted.
        If Me.Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
          retVal += 1
        End If
      Next
      Return retVal
    End Function

    Public Function IsError() As Boolean
      ' True as soon as any record is in an error state; an empty collection gives False.
      For idx As Integer = 0 To Me.Count - 1
        If Me.Item(idx).IsError Then
          Return True
        End If
      Next
      Return False
    End Function

    Public Function IsEdited() As Boolean
      ' True as soon as any record is Modified, Appended or Deleted; an empty collection gives
      ' False.
      For idx As Integer = 0 To Me.Count - 1
        If Me.Item(idx).IsEdited() Then
          Return True
        End If
      Next
      Return False
    End Function

#End Region

#Region "ICopyPastable"
    Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
      ' Fixed version key for this data object family, returned through the copy-paste interface.
      Return "DataObjectV64s"
    End Function

    Public Overloads Function Clone() As Object Implements System.ICloneable.Clone
      ' Clone returns the result of Copy typed as Object, so it yields a new collection of copied
      ' records.
      Return Copy()
    End Function

    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
      ' Only the type CTrackInfoCollection is recorded in the serialization info; no element data
      ' is added.
      info.SetType(GetType(CTrackInfoCollection))
    End Sub

    ''' <summary>
    ''' 扱うデータのすう
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
      ' Reports the number of records held, the same value as Count.
      Return Count
    End Function
#End Region

  End Class
End Namespace
