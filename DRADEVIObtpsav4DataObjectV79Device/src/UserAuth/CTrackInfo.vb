' Holds one track's settings, counters, edit state and display flag, plus a collection of such
' tracks. EditFlag drives the per-track state queries, and the collection runs those queries over
' its items to report on the whole set. The class also produces tab-separated package text: a
' shared header of column names, built once by the shared constructor, and one record per track
' whose fields must keep the same order as those names. The collection implements ICopyPastable by
' handing out deep copies and a fixed version key.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Xml.Serialization
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.Serialization

Namespace UserAuth
  <System.Xml.Serialization.XmlTypeAttribute(TypeName:="TrackInfo")> _
  Public Class CTrackInfo

#Region "Property"

    ''' <summary> Track settings </summary>
    Private myTrackSetting As CTrackSetting = New CTrackSetting
    Public Property TrackSetting() As CTrackSetting
      Get
        Return myTrackSetting
      End Get

      Set(ByVal Value As CTrackSetting)
        myTrackSetting = Value
      End Set
    End Property

    ''' <summary> Track information </summary>
    Private myTrackCounter As CTrackCounter = New CTrackCounter
    Public Property TrackCounter() As CTrackCounter
      Get
        Return myTrackCounter
      End Get

      Set(ByVal Value As CTrackCounter)
        myTrackCounter = Value
      End Set
    End Property

    ''' <summary> Edit flag </summary>
    Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
    ''' <summary>
    ''' The default NotRegistered counts as neither an entry, an edit, an error nor a deletion in
    ''' the query methods below.
    ''' </summary>
    Public Property EditFlag() As EEditFlag
      Get
        Return myEditFlag
      End Get

      Set(ByVal Value As EEditFlag)
        myEditFlag = Value
      End Set
    End Property

    ''' <summary>
    ''' Stored as text ("False" or "True" from CStr) so XmlSerializer writes it as a string;
    ''' IsExecuteCounterClear gives the Boolean view of the same field.
    ''' </summary>
    Private myExecuteCounterClear As String = CStr(False)
    ''' <summary> Counter clear (text) </summary>
    Public Property ExecuteCounterClear() As String
      Get
        Return myExecuteCounterClear
      End Get
      Set(ByVal value As String)
        myExecuteCounterClear = value
      End Set
    End Property

    ''' <summary> Need to clear Counter</summary>
    <XmlIgnore()>
    Public Property IsExecuteCounterClear() As Boolean
      Get
        ' CBool on text it cannot convert, such as a value read from XML that is not a boolean,
        ' throws InvalidCastException.
        Return CBool(myExecuteCounterClear)
      End Get
      Set(ByVal value As Boolean)
        myExecuteCounterClear = CStr(value)
      End Set
    End Property

    ''' <summary>
    ''' IsDisplayValue is XmlIgnore, so it is never serialized and a deserialized track always
    ''' starts with True.
    ''' </summary>
    Private myIsDisplay As Boolean = True
    ''' <summary> Display flag </summary>
    <XmlIgnore()>
    Public Property IsDisplayValue() As Boolean
      Get
        Return myIsDisplay
      End Get
      Set(ByVal value As Boolean)
        myIsDisplay = value
      End Set
    End Property

#End Region

#Region "Method (Default implementation)"

    ''' <summary> Instance generation (Creating copy of the same class)  </summary>
    Public Function Copy() As CTrackInfo
      ' Settings and counter are deep-copied; the edit flag, counter-clear text and display flag
      ' are copied by value.
      Dim objNew As New CTrackInfo
      With objNew
        .TrackSetting = TrackSetting.Copy
        .TrackCounter = TrackCounter.Copy
        .EditFlag = EditFlag
        .ExecuteCounterClear = ExecuteCounterClear
        .IsDisplayValue = IsDisplayValue
      End With

      Return objNew
    End Function

    ''' <summary> The same instance confirmation   </summary>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
      ' EditFlag and IsDisplayValue are not compared, so two tracks in different edit states can
      ' be equal; objInfo must not be Nothing.
      With objInfo
        If TrackSetting.Equals(.TrackSetting) = False Then Return False
        If TrackCounter.Equals(.TrackCounter) = False Then Return False
        If ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False
      End With
      Return True
    End Function

    ''' <summary> Set default values </summary>
    Public Sub SetDefault()
      ' The child objects are reset in place, not replaced, so code holding references to
      ' TrackSetting or TrackCounter sees the reset values.
      myTrackSetting.SetDefault()
      myTrackCounter.SetDefault()
      myEditFlag = EEditFlag.NotRegistered
      myExecuteCounterClear = CStr(False)
      myIsDisplay = True
    End Sub

    ''' <summary> Is entry? </summary>
    Public Function IsEntry() As Boolean
      Select Case myEditFlag
        ' Registered counts as an entry but not as edited (see IsEdited); error, deleted and
        ' not-registered states are not entries.
        Case EEditFlag.Added, EEditFlag.Modified, EEditFlag.Replaced, EEditFlag.Registered
          Return True
        Case Else
          Return False
      End Select
    End Function

    ''' <summary> Is edited? </summary>
    Public Function IsEdited() As Boolean
      Select Case myEditFlag
        Case EEditFlag.Added, EEditFlag.Modified, EEditFlag.Replaced
          Return True
        Case Else
          Return False
      End Select
    End Function

    ''' <summary> Is error? </summary>
    Public Function IsError() As Boolean
      Select Case myEditFlag
        Case EEditFlag.AddError, EEditFlag.ModifyError
          Return True
        Case Else
          Return False
      End Select
    End Function

    ''' <summary> Is deleted? </summary>
    Public Function IsDeleted() As Boolean
      Select Case myEditFlag
        Case EEditFlag.Deleted
          Return True
        Case Else
          Return False
      End Select
    End Function

    ''' <summary> Exists? </summary>
    Public Function IsExist() As Boolean
      ' Example: AddError gives IsEntry False and IsError True, so the track exists; Deleted and
      ' NotRegistered give False.
      Return IsEntry() Or IsError()
    End Function

#End Region

#Region "Package data"

    ''' <summary>
    ''' The column names in this exact order; GetPackageDataRecord writes its 29 values in the same
    ''' order, so adding or moving a name needs the matching change there.
    ''' </summary>
    Private Shared m_PackageDataName As StringCollection

    ''' <summary>
    ''' The shared constructor runs once before the class is first used, so the header list is fixed
    ''' for the life of the process.
    ''' </summary>
    Shared Sub New()
      m_PackageDataName = New StringCollection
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

    ''' <summary> Get package header </summary>
    Public Shared Function GetPackageHeader() As String
      Dim sb As New StringBuilder
      ' Every name but the last gets a trailing tab; with 29 names this gives 28 tabs and no tab
      ' at the end.
      For i As Integer = 0 To m_PackageDataName.Count - 2
        sb.Append(m_PackageDataName(i) & vbTab)
      Next
      sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
      Return sb.ToString()
    End Function

    ''' <summary> Get package data record </summary>
    Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
      ' Every value but the last is followed by a tab, giving 28 tabs to match the header; & turns
      ' a Nothing string into an empty field.
      Dim sb As New StringBuilder
      sb.Append(TrackSetting.TrackID & vbTab)
      sb.Append(TrackSetting.TrackType & vbTab)
      sb.Append(TrackSetting.TrackName & vbTab)
      sb.Append(TrackSetting.TrackInfo & vbTab)
      sb.Append(TrackSetting.TrackPassword & vbTab)
      sb.Append(TrackSetting.TotalPrint.LimitOn & vbTab)
      sb.Append(TrackSetting.TotalPrint.Limit & vbTab)
      sb.Append(TrackSetting.BoxNumberLimit.LimitOn & vbTab)
      sb.Append(TrackSetting.BoxNumberLimit.Limit & vbTab)
      sb.Append(TrackSetting.BwPrint.LimitOn & vbTab)
      sb.Append(TrackSetting.BwPrint.Print & vbTab)
      sb.Append(TrackSetting.BwPrint.Limit & vbTab)
      sb.Append(TrackSetting.ColorPrint.LimitOn & vbTab)
      sb.Append(TrackSetting.ColorPrint.Print & vbTab)
      sb.Append(TrackSetting.ColorPrint.Limit & vbTab)
      sb.Append(TrackSetting.ColorSend.Send & vbTab)
      sb.Append(TrackSetting.AccountStop & vbTab)
      ' IsAppend fills the CreateConditionAuto column.
      sb.Append(IsAppend.ToString() & vbTab)
      ' The ChangePassFlg column is True whenever a password object exists, including an empty
      ' string; only Nothing gives False.
      If TrackSetting.TrackPassword Is Nothing Then
        sb.Append(Boolean.FalseString)
      Else
        sb.Append(Boolean.TrueString)
      End If
      sb.Append(vbTab)
      sb.Append(TrackSetting.FunctionLimit.EnablePrint2 & vbTab)
      sb.Append(TrackSetting.FunctionLimit.EnablePrintSend2 & vbTab)
      sb.Append(TrackSetting.FunctionLimit.EnableScan2 & vbTab)
      sb.Append(TrackSetting.FunctionLimit.EnableCopy2 & vbTab)
      sb.Append(TrackSetting.FunctionLimit.EnableFaxSend2 & vbTab)
      sb.Append(TrackSetting.CopyCustomPattern.Enable & vbTab)
      ' When the pattern is disabled its column is left empty but the tab is still written, so
      ' later columns stay aligned.
      If TrackSetting.CopyCustomPattern.IsEnable Then
        sb.Append(TrackSetting.CopyCustomPattern.CustomPattern & vbTab)
      Else
        sb.Append(vbTab)
      End If
      sb.Append(TrackSetting.ScanCustomPattern.Enable & vbTab)
      If TrackSetting.ScanCustomPattern.IsEnable Then
        sb.Append(TrackSetting.ScanCustomPattern.CustomPattern & vbTab)
      Else
        sb.Append(vbTab)
      End If
      ' Nothing, "" or "Public" write "Public"; any other value, including "public" under the
      ' case-sensitive = comparison, writes "Delete".
      If String.IsNullOrEmpty(TrackSetting.BoxOperation) OrElse TrackSetting.BoxOperation = "Public" Then
        sb.Append("Public")
      Else
        sb.Append("Delete")
      End If
      Return sb.ToString()
    End Function

#End Region

  End Class


  <XmlTypeAttribute(Namespace:="DataObjectV79.Device.UserAuth")> _
  Public Class CTrackInfoCollection
    Inherits CollectionBase
    Implements ICopyPastable

#Region "Collection"

    ''' <summary> Index reference property </summary>
    Default Public Property Item(ByVal index As Integer) As CTrackInfo
      Get
        Return CType(Me.List.Item(index), CTrackInfo)
      End Get

      Set(ByVal Value As CTrackInfo)
        Me.List.Item(index) = Value
      End Set
    End Property

    ''' <summary> Add  </summary>
    Public Function Add(ByVal value As CTrackInfo) As Integer
      Return Me.List.Add(value)
    End Function

    ''' <summary> IndexOf  </summary>
    Public Function IndexOf(ByVal value As CTrackInfo) As Integer
      Return Me.List.IndexOf(value)
    End Function

    ''' <summary> Insert  </summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
      Me.List.Insert(index, value)
    End Sub

    ''' <summary> Remove  </summary>
    Public Sub Remove(ByVal value As CTrackInfo)
      Me.List.Remove(value)
    End Sub

    ''' <summary> Confirm  </summary>
    Public Function Contains(ByVal value As CTrackInfo) As Boolean
      Return Me.List.Contains(value)
    End Function

    ''' <summary> Copy  </summary>
    Public Function Copy() As CTrackInfoCollection
      Dim objInf As New CTrackInfoCollection
      For i As Integer = 0 To Count - 1
        objInf.Add(Me.Item(i).Copy)
      Next
      Return objInf
    End Function

    ''' <summary> Same object? </summary>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
      If objInfo Is Nothing Then Return False
      If objInfo.Count <> Count Then Return False

      For i As Integer = 0 To Count - 1
        If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
      Next

      Return True
    End Function

#End Region

#Region "Item search"

    ''' <summary> Track No. search  </summary>
    Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
      Get
        ' TrackID is text: IDs that do not parse as Integer are skipped, "007" matches 7, and the
        ' first match in list order is returned.
        For i As Integer = 0 To Count - 1
          Dim parsedID As Integer
          If (Integer.TryParse(Item(i).TrackSetting.TrackID, parsedID) = True) AndAlso (parsedID = TrackID) Then
            Return Item(i)
          End If
        Next

        '' Not Exist
        Return Nothing
      End Get
    End Property

    ''' <summary> Track Name search </summary>
    Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
      Get
        '' Null not available
        If TrackName Is Nothing OrElse "".Equals(TrackName) Then
          Return Nothing
        End If

        ' The match is ordinal and case-sensitive and the first match wins; an empty or Nothing
        ' name never matches because of the check above.
        For i As Integer = 0 To Count - 1
          If TrackName.Equals(Item(i).TrackSetting.TrackName) = True Then
            Return Item(i)
          End If
        Next

        '' Not Exist
        Return Nothing
      End Get
    End Property

#End Region

#Region "Common"

    ''' <summary> Get entry number-of-cases  </summary>
    Public Function GetEntryCount() As Integer
      Dim iCount As Integer = 0

      For i As Integer = 0 To Count - 1
        ' Only Registered is counted, so Added, Modified and Replaced tracks are excluded even
        ' though IsEntry treats them as entries.
        If Item(i).EditFlag = EEditFlag.Registered Then iCount += 1
      Next

      Return iCount
    End Function

    ''' <summary> Confirm that contains error track  </summary>
    Public Function IsError() As Boolean
      ' Stops at the first track in an error state; an empty collection gives False.
      For i As Integer = 0 To Count - 1
        If Item(i).IsError = True Then
          Return True
        End If
      Next
      Return False
    End Function

    ''' <summary> Confirm that contains edited track  </summary>
    Public Function IsEdited() As Boolean
      ' Stops at the first track with pending edits; an empty collection gives False.
      For i As Integer = 0 To Count - 1
        If Item(i).IsEdited = True Then
          Return True
        End If
      Next
      Return False
    End Function

#End Region
    Public Function VersionKey() As String Implements ICopyPastable.VersionKey
      Return "DataObjectV79"
    End Function

    ''' <summary>
    ''' Private, so this deep copy is reachable only through the ICloneable interface.
    ''' </summary>
    Private Function Clone() As Object Implements System.ICloneable.Clone
      Return Copy()
    End Function

    Public Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ICopyPastable.GetObjectData
      ' Only the type is recorded; no item data is added to info.
      info.SetType(GetType(CTrackInfoCollection))
    End Sub


    Public Function DataCount() As Integer Implements ICopyPastable.DataCount
      Return Count
    End Function
  End Class

End Namespace
