' Holds one track (account) record and a collection of such records, and turns tracks into
' tab-separated text for bulk registration. Each CTrackInfo wraps a track setting and a track
' counter, together with an edit-state flag that the Is* methods read to classify the record. The
' collection looks up tracks by ID or name and gathers edit and error state over all its items. A
' shared list of column names gives the header line, and GetPackageDataRecord writes one line per
' track whose fields must follow that same order. The collection also implements ICopyPastable by
' delegating to Copy and Count.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Collections.Specialized
Imports System.Text

Namespace UserAuth

#Region "CTrackInfo情報クラス"
    ''' <summary>
    ''' CTrackInfo情報を保持するクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("TrackInfo")> _
    Public Class CTrackInfo

#Region "Filed"
        Private myTrackSetting As Parameter.CTrackSetting
        Private myTrackCounter As Parameter.CTrackCounter
        ''' <summary>
        ''' Edit state of the record. Starts as NotRegistered, and IsEntry, IsEdited, IsError,
        ''' IsDeleted and IsExist all read it.
        ''' </summary>
        Private myEditFlag As EEditFlag
        ''' <summary>
        ''' Stored as a String but also exposed as a Boolean through IsExecuteCounterClear, so both
        ''' properties read and write this one field.
        ''' </summary>
        Private myExecuteCounterClear As String

        ''' <summary>
        ''' Marked XmlIgnore through IsDisplayValue, so this value is not serialized, and a
        ''' deserialized instance starts at True from this initializer.
        ''' </summary>
        Private myIsDisplay As Boolean = True

        ''' <summary>
        ''' Column names for the bulk-registration header, shared by all instances and filled once
        ''' by the shared constructor.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection
#End Region

#Region "Property"

        Public Property TrackSetting() As Parameter.CTrackSetting
            Get
                Return myTrackSetting
            End Get
            Set(ByVal value As Parameter.CTrackSetting)
                myTrackSetting = value
            End Set
        End Property

        Public Property TrackCounter() As Parameter.CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal value As Parameter.CTrackCounter)
                myTrackCounter = value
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

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' The settings and the counter are created non-Nothing because Copy, Equals and
            ' SetDefault call into them directly.
            myTrackSetting = New Parameter.CTrackSetting()
            myTrackCounter = New Parameter.CTrackCounter()
            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = False
        End Sub

#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピー先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfo
            ' Copies every stored value, including the edit flag and the display state, even
            ' though Equals compares neither of them.
            Dim ret As New CTrackInfo
            With ret
                .TrackSetting = Me.TrackSetting.Copy()
                .TrackCounter = Me.TrackCounter.Copy()
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With

            Return ret
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較オブジェクト</param>
        ''' <returns>True(同じ) / False(異なる)</returns>
        ''' <remarks>引数の情報クラスと一致する場合Trueを戻します。</remarks>
        Public Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            ' Only the setting, the counter and the counter-clear value are compared. Two records
            ' that differ only in EditFlag or display state compare equal. objInfo must not be
            ' Nothing.
            With objInfo
                If (Me.TrackSetting.Equals(.TrackSetting) = False) Then Return False      ' Track情報
                If (Me.TrackCounter.Equals(.TrackCounter) = False) Then Return False         ' Trackカウンタ
                If (Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False) Then Return False ' カウンタクリア指定
            End With

            Return True
        End Function
#End Region

#Region "デフォルト設定"
        ''' <summary>
        ''' Trackのデフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets to the same state the constructor produces, but it reuses the existing
            ' setting and counter objects instead of creating new ones.
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = False
            myIsDisplay = True
        End Sub
#End Region

#Region "データ状態のチェックメソッド"
        ''' <summary>
        ''' データ状態のチェックメソッド(データ登録有り)
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' True for every state that means the record is stored on, or headed for, the device.
            ' This includes Deleted and Registered, and excludes NotRegistered and the error
            ' states.
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted, _
                     EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データ状態のチェックメソッド(Editフラグ)
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Same as IsEntry minus Registered: true only for pending changes.
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データ状態のチェックメソッド(エラーフラグ)
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' True only for the two error states.
            Select Case myEditFlag
                Case EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データ状態のチェックメソッド(削除フラグ)
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データ状態のチェックメソッド(データの存在)
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' A record exists if it is an entry or is in error; NotRegistered is the main state
            ' that yields False. Or evaluates both calls, which is harmless because both only read
            ' the flag.
            Return (Me.IsEntry Or Me.IsError)
        End Function

#End Region

        ''' <summary>
        ''' カウンタクリア実行状態
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Set(ByVal value As Boolean)
                ' This property is XmlIgnore, so only the String form in ExecuteCounterClear is
                ' written when the object is serialized to XML.
                myExecuteCounterClear = value
            End Set
            Get
                Return myExecuteCounterClear
            End Get
        End Property

        ''' <summary>
        ''' 表示状態
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean

            Set(ByVal value As Boolean)
                ' Copy carries this value across, but Equals ignores it and XML serialization
                ' skips it.
                myIsDisplay = value
            End Set
            Get
                Return myIsDisplay
            End Get
        End Property

#Region "一括登録用"
        ''' <summary>
        ''' Runs once, before the type is first used. The 29 names set both the number and the order
        ''' of columns in the header and in each data record.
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

        Public Shared Function GetPackageHeader() As String
            Dim sb As New StringBuilder
            Dim i As Integer
            ' Appends every name but the last with a trailing tab and then the last one alone, so
            ' 29 names give 28 tabs and no trailing tab. The list must not be empty, or the index
            ' Count - 1 fails.
            For i = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) & vbTab)
            Next
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function


        ''' <summary>
        ''' Emits the 29 fields in the header's order, for example TrackID under TrackNo and
        ''' IsAppend under CreateConditionAuto. Adding or moving a field here needs the same change
        ''' in the shared constructor. The final field has no trailing tab, which matches the header
        ''' line.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            Dim sb As New StringBuilder
            sb.Append(Me.TrackSetting.TrackID & vbTab)
            sb.Append(Me.TrackSetting.TrackType & vbTab)
            sb.Append(Me.TrackSetting.TrackName & vbTab)
            sb.Append(Me.TrackSetting.TrackInfo & vbTab)
            sb.Append(Me.TrackSetting.TrackPassword & vbTab)
            sb.Append(Me.TrackSetting.TotalPrint.LimitOn & vbTab)
            sb.Append(Me.TrackSetting.TotalPrint.Limit & vbTab)
            sb.Append(Me.TrackSetting.BoxNumberLimit.LimitOn & vbTab)
            sb.Append(Me.TrackSetting.BoxNumberLimit.Limit & vbTab)
            sb.Append(Me.TrackSetting.BwPrint.LimitOn & vbTab)
            sb.Append(Me.TrackSetting.BwPrint.Print & vbTab)
            sb.Append(Me.TrackSetting.BwPrint.Limit & vbTab)
            sb.Append(Me.TrackSetting.ColorPrint.LimitOn & vbTab)
            sb.Append(Me.TrackSetting.ColorPrint.Print & vbTab)
            sb.Append(Me.TrackSetting.ColorPrint.Limit & vbTab)
            sb.Append(Me.TrackSetting.ColorSend.Send & vbTab)
            sb.Append(Me.TrackSetting.AccountStop & vbTab)
            sb.Append(IsAppend.ToString & vbTab)
            ' The ChangePassFlg column is True whenever a password object is present, including an
            ' empty string, and False only when TrackPassword is Nothing.
            If Me.TrackSetting.TrackPassword Is Nothing Then
                sb.Append(Boolean.FalseString)
            Else
                sb.Append(Boolean.TrueString)
            End If
            sb.Append(vbTab)
            'PostScript 3端末使用可否 ->プリント機能制限
            sb.Append(Me.TrackSetting.FunctionLimit.EnablePrint2 & vbTab)
            sb.Append(Me.TrackSetting.FunctionLimit.EnablePrintSend2 & vbTab)
            'スキャン機能制限
            sb.Append(Me.TrackSetting.FunctionLimit.EnableScan2 & vbTab)
            'コピー機能制限
            sb.Append(Me.TrackSetting.FunctionLimit.EnableCopy2 & vbTab)
            'ファクス送信機能制限
            sb.Append(Me.TrackSetting.FunctionLimit.EnableFaxSend2 & vbTab)
            sb.Append(Me.TrackSetting.CopyCustomPattern.Enable & vbTab)
            ' When the custom pattern is disabled, an empty field is still written so that the
            ' columns stay aligned with the header.
            If Me.TrackSetting.CopyCustomPattern.IsEnable Then
                sb.Append(Me.TrackSetting.CopyCustomPattern.CustomPattern & vbTab)
            Else
                sb.Append("" & vbTab)
            End If
            sb.Append(Me.TrackSetting.ScanCustomPattern.Enable & vbTab)
            If Me.TrackSetting.ScanCustomPattern.IsEnable Then
                sb.Append(Me.TrackSetting.ScanCustomPattern.CustomPattern & vbTab)
            Else
                sb.Append("" & vbTab)
            End If
            'Add BoxOperation 
            If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse _
                    Me.TrackSetting.BoxOperation = "Public" Then
                sb.Append("Public")
            Else
                sb.Append("Delete")
            End If

            Return sb.ToString
        End Function
#End Region

    End Class
#End Region

#Region "CTrackInfoコレクション"
    ''' <summary>
    ''' CTrackInfoコレクション
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits CollectionBase
        Implements ICopyPastable

        ''' <summary>
        ''' The typed indexer casts from the inner list, and an index outside 0 to Count - 1 throws.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                Return DirectCast(List(index), CTrackInfo)
            End Get
            Set(ByVal Value As CTrackInfo)
                List(index) = Value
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

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピー先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfoCollection
            ' Builds a new collection in the same order from each item's Copy, so edit flags and
            ' display state carry over.
            Dim ret As New CTrackInfoCollection
            For ii As Integer = 0 To Count - 1
                ret.Add(Me.Item(ii).Copy())
            Next ii
            Return ret
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較オブジェクト</param>
        ''' <returns>True(同じ) / False(異なる)</returns>
        ''' <remarks>引数の情報クラスと一致する場合Trueを戻します。</remarks>
        Public Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            ' Items are compared by position using CTrackInfo.Equals, so each pair compared must
            ' be non-Nothing, and edit flags do not affect the result.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For ii As Integer = 0 To Count - 1
                If objInfo.Item(ii).Equals(Me.Item(ii)) = False Then Return False
            Next ii

            Return True

        End Function
#End Region

#Region "TrackInfoコレクション内の検索"

        ''' <summary>
        ''' TrackID をキーとして、TrackInfoコレクションよりアイテムを取得します。
        ''' </summary>
        ''' <param name="TrackID">TrackID</param>
        ''' <value>検索語句</value>
        ''' <returns>検索結果</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo

            Get
                ' Each stored TrackID string is parsed as an integer, and any that do not parse
                ' are skipped. Leading zeros still match, so "007" matches 7. The first match is
                ' returned, or Nothing if there is none.
                Dim ii As Integer
                For ii = 0 To Count - 1
                    Dim parsedID As Integer
                    If Integer.TryParse(Me.Item(ii).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then
                        Return Me.Item(ii)
                    End If
                Next ii
                Return Nothing

            End Get

        End Property


        ''' <summary>
        ''' TrackName をキーとして、TrackInfoコレクションよりアイテムを取得します。
        ''' </summary>
        ''' <param name="TrackName">TrackName</param>
        ''' <value>検索語句</value>
        ''' <returns>検索結果</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo

            Get

                ' A name that is Nothing or empty is never searched for. Otherwise the match is
                ' ordinal and case-sensitive, and the first match is returned.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then
                    Return Nothing
                End If

                Dim ii As Integer
                For ii = 0 To Count - 1
                    If TrackName.Equals(Me.Item(ii).TrackSetting.TrackName) Then
                        Return Me.Item(ii)
                    End If
                Next ii

                Return Nothing
            End Get

        End Property


        ''' <summary>
        ''' Counts only items whose flag is exactly Registered. Modified, Appended and Deleted items
        ''' are not counted, although IsEntry treats them as entries.
        ''' </summary>
        Public Function GetEntryCount() As Integer

            Dim i As Integer = 0
            Dim ii As Integer
            For ii = 0 To Count - 1
                If Me.Item(ii).EditFlag = EEditFlag.Registered Then
                    i += 1
                End If
            Next
            Return i

        End Function


        ''' <summary>
        ''' True as soon as any item is in an error state; an empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean

            Dim ii As Integer
            For ii = 0 To Count - 1
                If Me.Item(ii).IsError Then
                    Return True
                End If
            Next
            Return False

        End Function


        ''' <summary>
        ''' True as soon as any item has a pending change; an empty collection gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean

            Dim ii As Integer
            For ii = 0 To Count - 1
                If Me.Item(ii).IsEdited Then
                    Return True
                End If
            Next
            Return False

        End Function


#End Region

#Region "ICopyPastable"

        ''' <summary>
        ''' A fixed key that identifies this data-object version for copy and paste.
        ''' </summary>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV65"
        End Function

        ''' <summary>
        ''' Cloning uses Copy, so the clone holds copied items rather than the same item objects.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.Copy()
        End Function

        ''' <summary>
        ''' Records only the type in the serialization info and adds no item values.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        ''' <summary>
        ''' Reports the number of items for the copy-and-paste contract.
        ''' </summary>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Me.Count
        End Function

#End Region


    End Class
#End Region

End Namespace
