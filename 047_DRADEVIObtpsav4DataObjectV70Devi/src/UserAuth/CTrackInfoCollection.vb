' Models tracking entries for user authentication and a typed collection of them. Each CTrackInfo
' pairs a CTrackSetting with a CTrackCounter, an edit-state flag read by the Is* predicates, a
' counter-clear flag stored as text, and a display flag that is not serialized. A shared list of
' column names and GetPackageDataRecord turn one entry into a tab-separated line for package
' export, and the two must keep the same column order. CTrackInfoCollection adds deep copying,
' ordered equality, lookup by track ID or name, and aggregate edit and error checks over its
' items.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth
    ''' <summary>
    ''' TypeName makes XmlSerializer use TrackInfo as the XML type name instead of the class name.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="TrackInfo")> Public Class CTrackInfo
        Private myTrackSetting As CTrackSetting
        Private myTrackCounter As CTrackCounter
        Private myEditFlag As EEditFlag    '2012/09/20 削除→追加
        ''' <summary>
        ''' The counter-clear flag is kept as text so XmlSerializer writes it through
        ''' ExecuteCounterClear. IsExecuteCounterClear converts to and from Boolean over this same
        ''' field.
        ''' </summary>
        Private myExecuteCounterClear As String     '2012/12/21 TrackCounterのクリア制御追加
        '2013/01/06 追跡の追加に反転表示機能を追加   ---------------------------
        Private myIsDisplay As Boolean = True
        '2013/01/06 追跡の追加に反転表示機能を追加

        Public Property TrackSetting() As CTrackSetting
            Get
                Return myTrackSetting
            End Get
            Set(ByVal value As CTrackSetting)
                myTrackSetting = value
            End Set
        End Property
        Public Property TrackCounter() As CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal value As CTrackCounter)
                myTrackCounter = value
            End Set
        End Property
        Public Property EditFlag() As EEditFlag     '2012/09/20 削除→追加
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property
        ''' <summary>
        ''' 追跡に関する操作でカウンターのクリアをするかどうか
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CType from String uses VB conversion. "True" and "False" convert regardless of
                ' case, and numeric text converts with zero as False. Any other text throws
                ' InvalidCastException. Setting True stores "True".
                Return CType(myExecuteCounterClear, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myExecuteCounterClear = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' 追跡に関する操作でカウンターのクリアをするかどうか
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                myExecuteCounterClear = value
            End Set
        End Property
        ''' <summary>
        ''' A new entry starts as NotRegistered with the clear flag "False". myIsDisplay is already
        ''' True from its initializer.
        ''' </summary>
        Public Sub New()
            myTrackSetting = New CTrackSetting
            myTrackCounter = New CTrackCounter
            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = CType(False, String)
        End Sub
        ''' <summary>
        ''' The settings and counter are deep-copied, and the flags are copied as values.
        ''' IsDisplayValue is included even though it is not serialized, so a copy keeps the display
        ''' state.
        ''' </summary>
        Public Overloads Function Copy() As CTrackInfo
            Dim objInfo As New CTrackInfo
            With Me
                objInfo.TrackSetting = .TrackSetting.Copy
                objInfo.TrackCounter = .TrackCounter.Copy
                objInfo.EditFlag = .EditFlag
                objInfo.ExecuteCounterClear = .ExecuteCounterClear
                objInfo.IsDisplayValue = .IsDisplayValue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Only TrackSetting, TrackCounter and ExecuteCounterClear are compared. Entries that
        ''' differ only in EditFlag or IsDisplayValue therefore compare equal. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            With objInfo
                If Not TrackSetting.Equals(.TrackSetting) Then Return False
                If Not TrackCounter.Equals(.TrackCounter) Then Return False
                If Not ExecuteCounterClear.Equals(.ExecuteCounterClear) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' The existing TrackSetting and TrackCounter objects are kept and each is told to
        ''' SetDefault, so references already handed out still point to this entry's children. The
        ''' other fields return to their constructor defaults.
        ''' </summary>
        Public Sub SetDefault()
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            myEditFlag = EEditFlag.NotRegistered    '2012/09/20 削除→追加
            myExecuteCounterClear = CType(False, String)
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' Entry counts as present together with the pending edit states. IsEdited accepts the same
        ''' set minus Entry. Any other flag, such as NotRegistered or Registered, gives False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' New,Changed,Delete : True
            Select Case myEditFlag
                Case EEditFlag.Entry, EEditFlag.NewEntry, EEditFlag.Changed, EEditFlag.Deleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        Public Function IsEdited() As Boolean
            ' New,Changed,Delete : True
            Select Case myEditFlag
                Case EEditFlag.NewEntry, EEditFlag.Changed, EEditFlag.Deleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' Only the two NG states count as errors. IsExist and the collection's IsError build on
        ''' this check.
        ''' </summary>
        Public Function IsError() As Boolean
            'NGChanged,NGDeleted : True
            Select Case myEditFlag
                Case EEditFlag.NGChanged, EEditFlag.NGDeleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        Public Function IsDeleted() As Boolean
            Return (myEditFlag = EEditFlag.Deleted)
        End Function

        ''' <summary>
        ''' True when the flag falls in IsEntry's set or IsError's set. Or evaluates both calls, and
        ''' both only read the flag.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return (IsEntry() Or IsError())
        End Function

        '2013/01/06 追跡の追加に反転表示機能を追加   ---------------------------
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
            Get
                Return myIsDisplay
            End Get
        End Property
        '2013/01/06 追跡の追加に反転表示機能を追加

#Region " CSV Data パッケージのインポート・エクスポート用 "

        ''' <summary>
        ''' Holds the column names for the package header in the order GetPackageDataRecord writes
        ''' its values. Adding or moving a name needs the same change there.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' The shared constructor runs once before the shared list is first used, so
        ''' GetPackageHeader always sees all 29 names.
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

        ''' <summary>
        ''' Joins the names with tabs and leaves no trailing tab. The loop appends the first Count-1
        ''' names, each followed by a tab, and then the last name bare. With 29 names this gives 28
        ''' tabs. An empty list would fail at index -1, which the shared constructor prevents.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim buf As New System.Text.StringBuilder()
            For i As Integer = 0 To m_PackageDataName.Count - 2
                buf.Append(m_PackageDataName.Item(i) + vbTab)
            Next
            buf.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return (buf.ToString())

        End Function

        ''' <summary>
        ''' Writes one tab-separated line with the same 29 columns as GetPackageHeader. The
        ''' CreateConditionAuto column comes from IsAppend rather than stored data, and
        ''' ChangePassFlg is derived from the password.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            Dim buf As New System.Text.StringBuilder()

            buf.Append(myTrackSetting.TrackID + vbTab)
            buf.Append(myTrackSetting.TrackType + vbTab)
            buf.Append(myTrackSetting.TrackName + vbTab)
            buf.Append(myTrackSetting.TrackInfo + vbTab)
            buf.Append(myTrackSetting.TrackPassword + vbTab)
            buf.Append(myTrackSetting.TotalPrint.LimitOn + vbTab)
            buf.Append(myTrackSetting.TotalPrint.Limit + vbTab)
            buf.Append(myTrackSetting.BoxNumberLimit.LimitOn + vbTab)
            buf.Append(myTrackSetting.BoxNumberLimit.Limit + vbTab)
            buf.Append(myTrackSetting.BwPrint.LimitOn + vbTab)
            buf.Append(myTrackSetting.BwPrint.Print + vbTab)
            buf.Append(myTrackSetting.BwPrint.Limit + vbTab)
            buf.Append(myTrackSetting.ColorPrint.LimitOn + vbTab)
            buf.Append(myTrackSetting.ColorPrint.Print + vbTab)
            buf.Append(myTrackSetting.ColorPrint.Limit + vbTab)
            buf.Append(myTrackSetting.ColorSend.Send + vbTab)
            buf.Append(myTrackSetting.AccountStop + vbTab)
            buf.Append(IsAppend.ToString + vbTab)

            ' ChangePassFlg is "True" whenever TrackPassword is not Nothing, even if it is an
            ' empty string. Only Nothing gives "False".
            If myTrackSetting.TrackPassword Is Nothing Then
                buf.Append(Boolean.FalseString)
            Else
                buf.Append(Boolean.TrueString)
            End If

            ' This tab closes the ChangePassFlg column, because neither branch above appends a
            ' separator.
            buf.Append(vbTab)
            buf.Append(myTrackSetting.FunctionLimit.EnablePrint2 + vbTab)
            buf.Append(myTrackSetting.FunctionLimit.EnablePrintSend2 + vbTab)
            buf.Append(myTrackSetting.FunctionLimit.EnableScan2 + vbTab)
            buf.Append(myTrackSetting.FunctionLimit.EnableCopy2 + vbTab)
            buf.Append(myTrackSetting.FunctionLimit.EnableFaxSend2 + vbTab)
            buf.Append(myTrackSetting.CopyCustomPattern.Enable + vbTab)

            ' When the pattern is disabled, only a tab is written. The CustomPattern column is
            ' left empty and the later columns stay aligned with the header.
            If myTrackSetting.CopyCustomPattern.IsEnable Then
                buf.Append(myTrackSetting.CopyCustomPattern.CustomPattern + vbTab)
            Else
                buf.Append(vbTab)
            End If
            buf.Append(myTrackSetting.ScanCustomPattern.Enable + vbTab)
            If myTrackSetting.ScanCustomPattern.IsEnable Then
                buf.Append(myTrackSetting.ScanCustomPattern.CustomPattern + vbTab)
            Else
                buf.Append(vbTab)
            End If

            ' Nothing, an empty string or "Public" is written as "Public", and any other value is
            ' written as "Delete". This last column has no trailing tab, matching the header.
            If String.IsNullOrEmpty(myTrackSetting.BoxOperation) = True OrElse myTrackSetting.BoxOperation = "Public" Then
                buf.Append("Public")
            Else
                buf.Append("Delete")
            End If
            Return buf.ToString()

        End Function

#End Region

    End Class

    ''' <summary>
    ''' 追跡情報コレクション
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV70.Device.UserAuth")> Public Class CTrackInfoCollection
        Inherits System.Collections.CollectionBase
        Implements ICopyPastable

        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Typed access over CollectionBase storage. An index outside 0 to Count-1 throws from the
        ''' underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                Return CType(List.Item(index), CTrackInfo)
            End Get
            Set(ByVal value As CTrackInfo)
                List.Item(index) = value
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
        ''' Builds an order-preserving deep copy: each entry is duplicated with CTrackInfo.Copy, so
        ''' edits to the copy do not reach this collection.
        ''' </summary>
        Public Overloads Function Copy() As CTrackInfoCollection
            Dim objInfo As New CTrackInfoCollection
            For i As Integer = 0 To Count - 1
                objInfo.Add(Item(i).Copy)
            Next
            Return objInfo
        End Function

#Region "追跡管理用関数"

        '----------------------------------------------------------------------------------------------------------------------------------------------
        '追跡管理に使う関数
        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            ' The comparison is order-sensitive and checks counts first. Each pair goes through
            ' CTrackInfo.Equals, so EditFlag and the display flag are ignored.
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Count Then Return False
            With objInfo
                For i As Integer = 0 To Count - 1
                    If Not .Item(i).Equals(Item(i)) Then Return False
                Next
            End With
            Return True
        End Function
        ''' <summary>
        ''' Scans linearly and returns the first entry whose TrackID text parses to the requested
        ''' number. For example, "007" matches 7. Text that does not parse is skipped, and Nothing
        ''' is returned when nothing matches.
        ''' </summary>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                For i As Integer = 0 To Count - 1
                    Dim parsedID As Integer
                    If Integer.TryParse(Item(i).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then Return Item(i)
                Next
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' A Nothing or empty name returns Nothing without scanning, so an entry with an
                ' empty name is never found. Otherwise the first entry with the exact name wins,
                ' compared ordinally and case-sensitively.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then Return Nothing
                For i As Integer = 0 To Count - 1
                    If TrackName.Equals(Item(i).TrackSetting.TrackName) Then Return Item(i)
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' 登録されている件数を返します
        ''' </summary>
        Public Function GetEntryCount() As Integer
            ' Counts only entries whose flag is Registered. Entries in Entry, NewEntry or Changed
            ' state, which IsEntry accepts, are not counted.
            Dim cnt As Integer = 0

            For i As Integer = 0 To Count - 1
                If (Item(i).EditFlag = EEditFlag.Registered) Then
                    cnt += 1
                End If
            Next
            Return (cnt)
        End Function
        ''' <summary>
        ''' バッファ内にエラーがあればTrueを返す
        ''' </summary>
        Public Function IsError() As Boolean
            ' Stops at the first entry whose flag is NGChanged or NGDeleted. An empty collection
            ' returns False.
            For i As Integer = 0 To Count - 1
                If Item(i).IsError() Then Return (True)
            Next
            Return (False)
        End Function
        ''' <summary>
        ''' True as soon as any entry is NewEntry, Changed or Deleted. An empty collection returns
        ''' False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Count - 1
                If Item(i).IsEdited Then Return (True)
            Next
            Return (False)
        End Function
        '-------------------------------------------------------------------------------------------------------------------------------------------------
#End Region

        ''' <summary>
        ''' Returns a fixed version tag for ICopyPastable.
        ''' </summary>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return ("DataObjectV70")
        End Function

        ''' <summary>
        ''' Returns the deep copy from Copy, typed as Object.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return (Copy())

        End Function

        ''' <summary>
        ''' Records only the type to create. No item values are written into info.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        ''' <summary>
        ''' Gives the same value as Count.
        ''' </summary>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Count
        End Function

    End Class

End Namespace
