' Models one track entry, made of its settings, its counter, an edit state, a counter-clear flag
' kept as text and a display flag, plus a typed collection of such entries. Each entry's EditFlag
' drives a set of predicates (entry, edited, error, deleted, exists), and the collection
' aggregates them across its items to report errors, edits and a registered count. For bulk
' export, a shared list of 29 column names, filled once by the shared constructor, yields the
' header line. GetPackageDataRecord then emits one tab-separated row whose columns must keep that
' same order. The collection implements ICopyPastable, with Clone delegating to its item-by-item
' Copy.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter


Namespace UserAuth
    <Serializable()> _
    <XmlTypeAttribute([TypeName]:="TrackInfo")> _
    Public Class CTrackInfo

#Region "Variable"
        Private myTrackSetting As CTrackSetting
        Private myTrackCounter As CTrackCounter
        Private myEditFlag As EEditFlag
        ''' <summary>
        ''' Kept as text such as "False" so it serializes as a string; IsExecuteCounterClear
        ''' converts it to and from Boolean.
        ''' </summary>
        Private myExecuteCounterClear As String
        ''' <summary>
        ''' Reachable only through IsDisplayValue, which is XmlIgnore, so XmlSerializer leaves it at
        ''' its initial True. Copy and SetDefault set it explicitly.
        ''' </summary>
        Private myIsDisplay As Boolean = True
#End Region

#Region "Property"
        Public Property TrackSetting() As CTrackSetting
            Get
                Return myTrackSetting
            End Get
            Set(ByVal Value As CTrackSetting)
                myTrackSetting = Value
            End Set
        End Property

        Public Property TrackCounter() As CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal Value As CTrackCounter)
                myTrackCounter = Value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                myExecuteCounterClear = value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Starts as NotRegistered with the counter-clear text set from False, so IsEntry, IsEdited
        ''' and IsError are all False for a new object.
        ''' </summary>
        Public Sub New()
            myTrackSetting = New CTrackSetting
            myTrackCounter = New CTrackCounter
            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
        End Sub
#End Region

#Region "Function"
        ''' <summary>
        ''' The new object's default settings and counter are replaced by copies of this one's. The
        ''' edit flag, the counter-clear text and the display flag are carried over directly.
        ''' </summary>
        Public Function Copy() As CTrackInfo

            Dim retData As New CTrackInfo()

            With retData
                .TrackSetting = Me.TrackSetting.Copy()
                .TrackCounter = Me.TrackCounter.Copy()
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return retData
        End Function

        ''' <summary>
        ''' Compares only settings, counter and the counter-clear text, so two entries that differ
        ''' only in EditFlag or IsDisplayValue are equal. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            With objInfo
                If Not Me.TrackSetting.Equals(.TrackSetting) Then
                    Return False
                End If

                If Not Me.TrackCounter.Equals(.TrackCounter) Then
                    Return False
                End If

                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト登録処理
        ''' </summary>
        Public Sub SetDefault()
            ' Resets in place: the existing settings and counter objects are reset by their own
            ' SetDefault instead of being replaced, so any other holder of those objects sees the
            ' reset.
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
            myIsDisplay = True
        End Sub

        Public Function IsEntry() As Boolean

            ' True for Registered and for the three change states Modified, Appended and Deleted.
            ' NotRegistered and every other flag, including the error flags, give False.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case EEditFlag.Appended
                    Return True
                Case EEditFlag.Deleted
                    Return True
                Case EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        Public Function IsEdited() As Boolean

            ' Same as IsEntry minus Registered: only a pending change (Modified, Appended or
            ' Deleted) counts as edited.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case EEditFlag.Appended
                    Return True
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        Public Function IsError() As Boolean
            ' Both OnError and OnErrorDuplicate count as errors; every other flag gives False.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError
                    Return True
                Case EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' An entry exists if it is registered, has a pending change or is in error; flags
            ' outside both sets, such as NotRegistered, give False. Or evaluates both calls, and
            ' neither has side effects.
            Return IsEntry() Or IsError()
        End Function

        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool parses the stored text, for example "True" gives True. Text that is not a
                ' Boolean form makes this getter throw InvalidCastException.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                myExecuteCounterClear = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property

#End Region

#Region "一括登録CSV定義"

        ''' <summary>
        ''' Column names for the bulk CSV header, shared by all instances and filled once by the
        ''' shared constructor. Their order must match the values written by GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As New Specialized.StringCollection

        Public Shared Function GetPackageHeader() As String
            Dim stbHeader As New System.Text.StringBuilder

            ' Appends every name except the last with a trailing tab, then appends the last with
            ' none; for names A, B and C this gives three fields joined by two tabs. The list
            ' holds 29 names after the shared constructor runs, so Count - 1 is a valid index.
            For index = 0 To m_PackageDataName.Count - 2
                stbHeader.Append(m_PackageDataName(index) + vbTab)
            Next
            stbHeader.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return stbHeader.ToString
        End Function

        ''' <summary>
        ''' Builds one row in the same 29-column order as the header, with a tab after each value
        ''' except the final BoxOperation column. IsAppend fills the CreateConditionAuto column as
        ''' True or False text.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional IsAppend As Boolean = False) As String
            Dim stbDataRecord As New System.Text.StringBuilder

            stbDataRecord.Append(TrackSetting.TrackID + vbTab)
            stbDataRecord.Append(TrackSetting.TrackType + vbTab)
            stbDataRecord.Append(TrackSetting.TrackName + vbTab)
            stbDataRecord.Append(TrackSetting.TrackInfo + vbTab)
            stbDataRecord.Append(TrackSetting.TrackPassword + vbTab)
            stbDataRecord.Append(TrackSetting.TotalPrint.LimitOn + vbTab)
            stbDataRecord.Append(TrackSetting.TotalPrint.Limit + vbTab)
            stbDataRecord.Append(TrackSetting.BoxNumberLimit.LimitOn + vbTab)
            stbDataRecord.Append(TrackSetting.BoxNumberLimit.Limit + vbTab)
            stbDataRecord.Append(TrackSetting.BwPrint.LimitOn + vbTab)
            stbDataRecord.Append(TrackSetting.BwPrint.Print + vbTab)
            stbDataRecord.Append(TrackSetting.BwPrint.Limit + vbTab)
            stbDataRecord.Append(TrackSetting.ColorPrint.LimitOn + vbTab)
            stbDataRecord.Append(TrackSetting.ColorPrint.Print + vbTab)
            stbDataRecord.Append(TrackSetting.ColorPrint.Limit + vbTab)
            stbDataRecord.Append(TrackSetting.ColorSend.Send + vbTab)
            stbDataRecord.Append(TrackSetting.AccountStop + vbTab)
            stbDataRecord.Append(IsAppend.ToString + vbTab)

            ' ChangePassFlg column: True whenever a password is set at all, including an empty
            ' string; only Nothing gives False.
            If TrackSetting.TrackPassword Is Nothing Then
                stbDataRecord.Append(Boolean.FalseString)
            Else
                stbDataRecord.Append(Boolean.TrueString)
            End If
            stbDataRecord.Append(vbTab)

            stbDataRecord.Append(TrackSetting.FunctionLimit.EnablePrint2 + vbTab)
            stbDataRecord.Append(TrackSetting.FunctionLimit.EnablePrintSend2 + vbTab)
            stbDataRecord.Append(TrackSetting.FunctionLimit.EnableScan2 + vbTab)
            stbDataRecord.Append(TrackSetting.FunctionLimit.EnableCopy2 + vbTab)
            stbDataRecord.Append(TrackSetting.FunctionLimit.EnableFaxSend2 + vbTab)
            stbDataRecord.Append(TrackSetting.CopyCustomPattern.Enable + vbTab)
            ' When the pattern is disabled, an empty column is still written, which keeps the
            ' later columns aligned with the header; the scan pattern below follows the same rule.
            If TrackSetting.CopyCustomPattern.IsEnable Then
                stbDataRecord.Append(TrackSetting.CopyCustomPattern.CustomPattern + vbTab)
            Else
                stbDataRecord.Append(vbTab)
            End If

            stbDataRecord.Append(TrackSetting.ScanCustomPattern.Enable + vbTab)
            If TrackSetting.ScanCustomPattern.IsEnable Then
                stbDataRecord.Append(TrackSetting.ScanCustomPattern.CustomPattern + vbTab)
            Else
                stbDataRecord.Append(vbTab)
            End If

            ' Nothing, an empty string or exactly "Public" export as Public; any other value, for
            ' example "public" in lower case, exports as Delete.
            If String.IsNullOrEmpty(TrackSetting.BoxOperation) OrElse TrackSetting.BoxOperation = "Public" Then
                stbDataRecord.Append("Public")
            Else
                stbDataRecord.Append("Delete")
            End If

            Return stbDataRecord.ToString
        End Function

#End Region


        ''' <summary>
        ''' Runs once before the type is first used, so GetPackageHeader always sees all 29 names.
        ''' Adding a column means adding a name here and a value at the same position in
        ''' GetPackageDataRecord.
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
    End Class

    ''' <summary>
    ''' トラック情報リストクラス
    ''' </summary>
    <Serializable()> _
    <XmlTypeAttribute(Namespace:="DataObjectV66.Device.UserAuth")> _
    Public Class CTrackInfoCollection : Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable


#Region "Constructor"
        Public Sub New()
        End Sub

#End Region

#Region "Function"

        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                Return CType(List(index), CTrackInfo)
            End Get
            Set(ByVal value As CTrackInfo)
                List(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As CTrackInfo) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CTrackInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copies item by item through CTrackInfo.Copy, keeping the order; Clone returns this
        ''' result.
        ''' </summary>
        Public Function Copy() As CTrackInfoCollection

            Dim retData As New CTrackInfoCollection()

            For i As Integer = 0 To Me.Count - 1
                retData.Add(Me.Item(i).Copy)
            Next

            Return retData

        End Function

        ''' <summary>
        ''' A Nothing argument returns False. Otherwise the counts must match and each pair at the
        ''' same index must be equal by CTrackInfo's Equals, which ignores the edit and display
        ''' flags.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True

        End Function

        ''' <summary>
        ''' TrackIDより該当トラック情報（明細情報）を返す。
        ''' </summary>
        ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                ' TrackID is stored as text and parsed on every lookup, so entries whose ID does
                ' not parse are skipped and leading zeros still match; for example, "007" matches
                ' 7. The first match wins, and Nothing means no entry has that ID.
                For count As Integer = 0 To Me.Count - 1
                    Dim parsedID As Integer
                    If Integer.TryParse(Me.Item(count).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then
                        Return Me.Item(count)
                    End If

                Next

                Return Nothing

            End Get

        End Property

        ''' <summary>
        ''' TrackNameより該当トラック情報（明細情報）を返す。
        ''' </summary>
        ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get

                ' A Nothing or empty name returns Nothing without scanning. Otherwise the
                ' comparison is ordinal and case-sensitive, and the first entry with exactly that
                ' name is returned.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then
                    Return Nothing
                End If

                For count As Integer = 0 To Me.Count - 1

                    If TrackName.Equals(Me.Item(count).TrackSetting.TrackName) Then
                        Return Me.Item(count)
                    End If

                Next

                Return Nothing

            End Get

        End Property

        ''' <summary>
        ''' コレクションの件数（ただし未登録は除く）を返す
        ''' </summary>
        Public Function GetEntryCount() As Integer
            ' Counts only items whose flag is exactly Registered. Modified, Appended, Deleted,
            ' error and unregistered items are all left out.
            Dim count As Integer = 0

            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = EEditFlag.Registered Then
                    count = count + 1
                End If
            Next

            Return count

        End Function

        ''' <summary>
        ''' コレクション内に状態：Errorが存在するか
        ''' </summary>
        Public Function IsError() As Boolean

            ' Stops at the first item whose IsError is True; an empty collection gives False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' コレクション内に何かしらの操作が行われているかどうか
        ''' </summary>
        Public Function IsEdited() As Boolean

            ' True as soon as any item is Modified, Appended or Deleted. A collection that is
            ' empty or holds only unchanged items gives False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' クラスバージョンキー
        ''' </summary>
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV66"
        End Function

        ''' <summary>
        ''' クローン作成
        ''' </summary>
        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
            ' Returns a new collection built by Copy, with each item copied through
            ' CTrackInfo.Copy.
            Return Copy()
        End Function

        ''' <summary>
        ''' オブジェクトのシリアライズ
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData
            ' Records only the collection's type in the serialization info; no item data is added
            ' here.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        ''' <summary>
        ''' リスト内の項目数
        ''' </summary>
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            Return Me.Count
        End Function

#End Region

    End Class
End Namespace
