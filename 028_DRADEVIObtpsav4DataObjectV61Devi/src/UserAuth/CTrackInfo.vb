' Holds one track's settings, counters and edit state, and turns tracks into tab-separated package
' data rows. CTrackInfo wraps a CTrackSetting and a CTrackCounter with an edit flag, and that flag
' drives the IsEntry, IsEdited, IsError, IsDeleted and IsExist queries. A shared column list,
' built once by the shared constructor, gives GetPackageHeader its header row, and
' GetPackageDataRecord must write its fields in that same order. CTrackInfoCollection is a typed
' list of tracks with deep Copy, positional Equals, lookups by ID or name, checks across all items
' and the ICopyPastable members.
Imports System.Collections.Specialized
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth

    ''' <summary>
    ''' トラック情報
    ''' </summary>
<System.Xml.Serialization.XmlTypeAttribute("TrackInfo")> _
Public Class CTrackInfo

    ''' <summary>
    ''' Nested objects start non-Nothing so SetDefault, Copy and Equals can call into them directly.
    ''' The edit flag starts at NotRegistered, for which all five state queries return False.
    ''' </summary>
    Private myTrackSetting As New Parameter.CTrackSetting()
    Private myTrackCounter As New Parameter.CTrackCounter()
    Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
    ''' <summary>
    ''' Stored as the text "False" (from CStr) because this string property is the one that is
    ''' serialized; IsExecuteCounterClear converts it to and from Boolean.
    ''' </summary>
    Private myExecuteCounterClear As String = CStr(False)
    Private myIsDisplay As Boolean = True
    ''' <summary>
    ''' Column names for the package data, shared by all instances and filled once by the shared
    ''' constructor.
    ''' </summary>
    Private Shared m_PackageDataName As StringCollection

    Public Property TrackSetting() As Parameter.CTrackSetting
        Get
            Return myTrackSetting
        End Get
        Set(ByVal Value As Parameter.CTrackSetting)
            myTrackSetting = Value
        End Set
    End Property
    Public Property TrackCounter() As Parameter.CTrackCounter
        Get
            Return myTrackCounter
        End Get
        Set(ByVal Value As Parameter.CTrackCounter)
            myTrackCounter = Value
        End Set
    End Property
    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            myEditFlag = Value
        End Set
    End Property
    ''' <summary>
    ''' パッケージデータ　カウントクリア設定用
    ''' </summary>
    Public Property ExecuteCounterClear() As String
        Get
            Return myExecuteCounterClear
        End Get
        Set(ByVal Value As String)
            myExecuteCounterClear = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Setting and counter are duplicated through their Copy methods. The flag, the clear string
    ''' and the display flag are copied as values, so the copy keeps the display state that XML
    ''' serialization does not carry.
    ''' </summary>
    Public Function Copy() As CTrackInfo
        Dim cpy As New CTrackInfo
        With cpy
            .TrackSetting = TrackSetting.Copy
            .TrackCounter = TrackCounter.Copy
            .EditFlag = EditFlag
            .ExecuteCounterClear = ExecuteCounterClear
            .IsDisplayValue = IsDisplayValue
        End With
        Return cpy
    End Function
    ''' <summary>
    ''' Compares only the setting, the counter and the clear string, so two tracks that differ only
    ''' in EditFlag or IsDisplayValue are equal. objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
        With objInfo
            If TrackSetting.Equals(.TrackSetting) = False Then Return False
            If TrackCounter.Equals(.TrackCounter) = False Then Return False
            If ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False
        End With
        Return True
    End Function


    ''' <summary>
    ''' Returns the instance to the same state as a newly constructed one, with the setting and
    ''' counter reset by their own SetDefault.
    ''' </summary>
    Public Sub SetDefault()
        myTrackSetting.SetDefault()
        myTrackCounter.SetDefault()
        myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        myExecuteCounterClear = CStr(False)
        myIsDisplay = True
    End Sub
    ''' <summary>
    ''' データベースに登録されている
    ''' </summary>
    Public Function IsEntry() As Boolean
        ' True for every flag that means the track is stored in the database, whatever its pending
        ' change; NotRegistered and the error flags give False.
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Modified, _
                CEnumDefine.EEditFlag.Appended, _
                CEnumDefine.EEditFlag.Deleted, _
                CEnumDefine.EEditFlag.Registered
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' データベースに登録されている　且つ　内容が変更されている
    ''' </summary>
    Public Function IsEdited() As Boolean
        ' Same set as IsEntry minus Registered, so a stored but unchanged track returns False.
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Modified, _
                CEnumDefine.EEditFlag.Appended, _
                CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' エラー中
    ''' </summary>
    Public Function IsError() As Boolean
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.OnError, _
                CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function
    Public Function IsDeleted() As Boolean
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Or evaluates both calls. The result is True for a stored track or one in either error state,
    ''' and False for NotRegistered.
    ''' </summary>
    Public Function IsExist() As Boolean
        Return IsEntry() Or IsError()
    End Function
    ''' <summary>
    ''' パッケージデータ　カウントクリア設定用
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsExecuteCounterClear() As Boolean
        Get
            ' CBool accepts "True" or "False" in any letter case, and numeric text. Any other
            ' stored string, such as one read from XML, makes the getter throw
            ' InvalidCastException.
            Return CBool(myExecuteCounterClear)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr of a Boolean yields "True" or "False", so values written through this setter
            ' always convert back.
            myExecuteCounterClear = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' 表示するかどうかの制御用（非シリアル化)
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
Public Property IsDisplayValue() As Boolean
        Get
            Return myIsDisplay
        End Get
        Set(ByVal Value As Boolean)
            myIsDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs once before CTrackInfo is first used. The order of these 29 names is the column order
    ''' of the header and must match the field order written by GetPackageDataRecord.
    ''' </summary>
    Shared Sub New()
        'パッケージデータの列定義順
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
        'Ver1.5 New SDK対応
        m_PackageDataName.Add("BoxOperation")
    End Sub
    ''' <summary>
    ''' パッケージデータのヘッダーを取得
    ''' </summary>
    Public Shared Function GetPackageHeader() As String
        ' Appends a tab after every name but the last, so names A, B, C give "A<tab>B<tab>C". The
        ' list always holds 29 entries, so the Count - 1 index is valid.
        Dim buff As New StringBuilder()
        For i As Integer = 0 To m_PackageDataName.Count - 2
            buff.Append(m_PackageDataName(i) & vbTab)
        Next i
        buff.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        Return buff.ToString()
    End Function
    ''' <summary>
    ''' パッケージデータのデータレコードを取得
    ''' </summary>
        'Ver1.5　New SDK対策　引数がないと許容エラーになるため
    Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String

        ' Writes 29 tab-separated fields in the header's column order. The TrackNo column takes
        ' TrackID, CreateConditionAuto takes IsAppend, and ChangePassFlg reflects whether a
        ' password is present. Values are joined with &, so a member that is Nothing becomes an
        ' empty field.
        Dim buff As New StringBuilder()
        buff.Append(Me.TrackSetting.TrackID & vbTab)
        buff.Append(Me.TrackSetting.TrackType & vbTab)
        buff.Append(Me.TrackSetting.TrackName & vbTab)
        buff.Append(Me.TrackSetting.TrackInfo & vbTab)
        buff.Append(Me.TrackSetting.TrackPassword & vbTab)
        buff.Append(Me.TrackSetting.TotalPrint.LimitOn & vbTab)
        buff.Append(Me.TrackSetting.TotalPrint.Limit & vbTab)
        buff.Append(Me.TrackSetting.BoxNumberLimit.LimitOn & vbTab)
        buff.Append(Me.TrackSetting.BoxNumberLimit.Limit & vbTab)
        buff.Append(Me.TrackSetting.BwPrint.LimitOn & vbTab)
        buff.Append(Me.TrackSetting.BwPrint.Print & vbTab)
        buff.Append(Me.TrackSetting.BwPrint.Limit & vbTab)
        buff.Append(Me.TrackSetting.ColorPrint.LimitOn & vbTab)
        buff.Append(Me.TrackSetting.ColorPrint.Print & vbTab)
        buff.Append(Me.TrackSetting.ColorPrint.Limit & vbTab)
        buff.Append(Me.TrackSetting.ColorSend.Send & vbTab)
        buff.Append(Me.TrackSetting.AccountStop & vbTab)
        ' IsAppend defaults to False, so a caller that passes no argument gets "False" in
        ' CreateConditionAuto.
        buff.Append(IsAppend.ToString() & vbTab)
        ' Only Nothing counts as no password; an empty string still writes "True".
        If Me.TrackSetting.TrackPassword Is Nothing Then
            buff.Append(Boolean.FalseString)
        Else
            buff.Append(Boolean.TrueString)
        End If
        buff.Append(vbTab)
        buff.Append(Me.TrackSetting.FunctionLimit.EnablePrint2 & vbTab)
        buff.Append(Me.TrackSetting.FunctionLimit.EnablePrintSend2 & vbTab)
        buff.Append(Me.TrackSetting.FunctionLimit.EnableScan2 & vbTab)
        buff.Append(Me.TrackSetting.FunctionLimit.EnableCopy2 & vbTab)
        buff.Append(Me.TrackSetting.FunctionLimit.EnableFaxSend2 & vbTab)
        buff.Append(Me.TrackSetting.CopyCustomPattern.Enable & vbTab)
        ' When the custom pattern is not enabled, its column is left empty but the tab is still
        ' written, which keeps later columns aligned. The Enable column before it is written
        ' either way.
        If Me.TrackSetting.CopyCustomPattern.IsEnable = True Then
            buff.Append(Me.TrackSetting.CopyCustomPattern.CustomPattern & vbTab)
        Else
            buff.Append(vbTab)
        End If
        buff.Append(Me.TrackSetting.ScanCustomPattern.Enable & vbTab)
        If Me.TrackSetting.ScanCustomPattern.IsEnable = True Then
            buff.Append(Me.TrackSetting.ScanCustomPattern.CustomPattern & vbTab)
        Else
            buff.Append(vbTab)
        End If
        'Ver1.5　New SDK対応
        If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse TrackSetting.BoxOperation = "Public" Then
            buff.Append("Public")
        Else
            buff.Append("Delete")
        End If

        Return buff.ToString()
    End Function
End Class

<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV61.Device.UserAuth")> _
Public Class CTrackInfoCollection
    Inherits CollectionBase
    Implements ICopyPastable

    Public Sub New()
        MyBase.new()
    End Sub
    Public Default Property Item(ByVal index As Integer) As CTrackInfo
        Get
            ' Casts the stored object back to CTrackInfo; an index outside 0 to Count - 1 throws
            ' ArgumentOutOfRangeException.
            Return CType(MyBase.List(index), CTrackInfo)
        End Get
        Set(ByVal Value As CTrackInfo)
            MyBase.List(index) = Value
        End Set
    End Property
    Public Function Add(ByVal value As CTrackInfo) As Integer
        Return MyBase.List.Add(value)
    End Function
    Public Function IndexOf(ByVal value As CTrackInfo) As Integer
        Return MyBase.List.IndexOf(value)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
        MyBase.List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As CTrackInfo)
        MyBase.List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As CTrackInfo) As Boolean
        Return MyBase.List.Contains(value)
    End Function

    ''' <summary>
    ''' Builds a new collection of per-item Copy results in the same order, so edits to the copy's
    ''' tracks do not reach these tracks.
    ''' </summary>
    Public Function Copy() As CTrackInfoCollection
        Dim cpy As New CTrackInfoCollection
        For i As Integer = 0 To Me.Count - 1
            cpy.Add(Me.Item(i).Copy)
        Next i
        Return cpy
    End Function
    ''' <summary>
    ''' Compares by position: the counts must match and each pair must be equal by
    ''' CTrackInfo.Equals, which ignores the edit and display flags.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
        If objInfo Is Nothing = True Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next i
        Return True
    End Function
    ''' <summary>
    ''' TrackID is stored as text, so each one is parsed; non-numeric IDs are skipped, and "007"
    ''' matches 7. Returns the first match in list order, or Nothing when no track matches.
    ''' </summary>
    Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
        Get
            For i As Integer = 0 To Me.Count - 1
                Dim parsedID As Integer
                If Integer.TryParse(Me.Item(i).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then
                    Return Me.Item(i)
                End If
            Next i
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
        Get
            ' Nothing or an empty name never matches, even if a track has an empty name. Other
            ' names are compared ordinally and case-sensitively, and the first match wins.
            If TrackName Is Nothing OrElse TrackName.Equals("") Then
                Return Nothing
            End If
            For i As Integer = 0 To Me.Count - 1
                If TrackName.Equals(Me.Item(i).TrackSetting.TrackName) Then
                    Return Me.Item(i)
                End If
            Next i
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Counts only tracks flagged Registered, so Modified, Appended and Deleted tracks, for which
    ''' IsEntry is True, are left out.
    ''' </summary>
    Public Function GetEntryCount() As Integer
        Dim edt As Integer = 0
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                edt += 1
            End If
        Next i
        Return edt
    End Function
    ''' <summary>
    ''' Stops at the first track in an error state; an empty collection returns False.
    ''' </summary>
    Public Function IsError() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsError Then
                Return True
            End If
        Next i
        Return False
    End Function
    ''' <summary>
    ''' Stops at the first track with a pending Modified, Appended or Deleted change; an empty
    ''' collection returns False.
    ''' </summary>
    Public Function IsEdited() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsEdited Then
                Return True
            End If
        Next i
        Return False
    End Function
#Region "ICopyPastable"
    ''' <summary>
    ''' Constant key that tags this data as DataObjectV61 for ICopyPastable.
    ''' </summary>
    Public Function VersionKey() As String Implements ICopyPastable.VersionKey
        Return "DataObjectV61"
    End Function
    ''' <summary>
    ''' Returns the deep copy from Copy, typed as Object.
    ''' </summary>
    Public Function Clone() As Object Implements ICopyPastable.Clone
        Return Me.Copy
    End Function
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
        ' Only records the type in the SerializationInfo; no member values are added.
        info.SetType(GetType(CTrackInfoCollection))
    End Sub
    Public Function DataCount() As Integer Implements ICopyPastable.DataCount
        Return Me.Count
    End Function

#End Region

End Class

End Namespace
