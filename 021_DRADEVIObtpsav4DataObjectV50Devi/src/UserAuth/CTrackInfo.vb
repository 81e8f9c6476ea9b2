' Holds one track's settings, counters and edit state, plus an ordered collection of such tracks.
' CTrackInfo wraps a CTrackSetting and a CTrackCounter and keeps an edit flag that its Is*
' predicates classify. It can deep-copy, compare and reset itself. Its shared constructor fixes
' the column order that GetPackageHeader emits, and GetPackageDataRecord writes one tab-separated
' row whose values must follow that same order. CTrackInfoCollection keeps CTrackInfo items in a
' CollectionBase list, copies and compares them position by position, looks them up by track ID or
' name, and summarises their edit and error states.
Imports System.Collections.Specialized
Imports System.Text
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace UserAuth

    ''' -----------------------------------------------------------------------------------
    ''' <summary>
    ''' トラックデータを保持します。
    ''' <para>Trackコマンド実行の際の委譲先。</para>
    ''' </summary>
    ''' -----------------------------------------------------------------------------------
    <Serializable()> _
    <Xml.Serialization.XmlType("TrackInfo")> _
    Public Class CTrackInfo

        ''' <summary>トラック設定を保持する</summary>
        Private myTrackSetting As Parameter.CTrackSetting

        ''' <summary>トラックカウンターを保持する</summary>
        Private myTrackCounter As Parameter.CTrackCounter

        ''' <summary>編集状態を保持する</summary>
        Private myEditFlag As CEnumDefine.EEditFlag

        ''' <summary>カウンタークリアフラグを保持する</summary>
        Private myExecuteCounterClear As String

        ''' <summary>表示用フラグ(true: 表示, false: 非表示)</summary>
        Private myIsDisplay As Boolean = True

        ''' <summary>トラック設定を設定/取得する</summary>
        Public Property TrackSetting() As Parameter.CTrackSetting
            Get
                Return myTrackSetting
            End Get
            Set(ByVal Value As Parameter.CTrackSetting)
                myTrackSetting = Value
            End Set
        End Property
        ''' <summary>トラックカウンターを設定/取得する</summary>
        Public Property TrackCounter() As Parameter.CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal Value As Parameter.CTrackCounter)
                myTrackCounter = Value
            End Set
        End Property
        ''' <summary>編集状態を設定/取得する</summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>カウンタークリアフラグ</summary>
        Public Property ExecuteCounterClear() As String
            Get
                ' This string form is what XML serialization writes, because IsExecuteCounterClear
                ' is XmlIgnore; both properties read and write the same field.
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property

        ''' -------------------------------------------------------------------------------
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' -------------------------------------------------------------------------------
        Public Sub New()
            'メンバークラスごと初期化
            Me.myTrackSetting = New Parameter.CTrackSetting
            ' Copy, Equals, SetDefault and GetPackageDataRecord dereference both members directly,
            ' so a new instance starts with both created.
            Me.myTrackCounter = New Parameter.CTrackCounter

            'デフォルト値設定
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' The flag is stored as text, and CStr(False) yields "False", which
            ' IsExecuteCounterClear turns back into a Boolean with CBool.
            Me.myExecuteCounterClear = CStr(False)
        End Sub

        ''' -------------------------------------------------------------------------------
        ''' <summary>
        ''' 渡されたオブジェクトの値をコピーし返します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' -------------------------------------------------------------------------------
        Public Function Copy() As CTrackInfo
            Dim objInfo As New CTrackInfo
            With objInfo
                ' The members' own Copy methods are used instead of assigning the existing
                ' references to the new instance.
                .TrackSetting = Me.TrackSetting.Copy
                .TrackCounter = Me.TrackCounter.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                ' The display flag is carried over even though Equals ignores it and XML
                ' serialization skips it.
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objInfo
        End Function

        ''' -------------------------------------------------------------------------------
        ''' <summary>
        ''' 渡されたオブジェクトと等しいかを返します。
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>objInfoと等しい：True / 等しくない：False</returns>
        ''' -------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean

            ' Only TrackSetting, TrackCounter and the ExecuteCounterClear text are compared, and
            ' IsDisplayValue is also left out. The flag is compared as text, so "False" and
            ' "false" count as different even though CBool reads both as False.
            With objInfo
                'TrackSetting相違
                If Not Me.TrackSetting.Equals(.TrackSetting) Then
                    Return False
                End If

                'TrackCounter相違
                If Not Me.TrackCounter.Equals(.TrackCounter) Then
                    Return False
                End If

                '※編集用フラグは比較対象にしない

                'ExecuteCounterClear相違
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then
                    Return False
                End If
            End With

            'すべての項目が等しい場合に制御が戻る
            Return True
        End Function

        ''' -------------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンス内のすべての値をデフォルトに設定します。
        ''' </summary>
        ''' -------------------------------------------------------------------------------
        Public Sub SetDefault()
            '設定値をデフォルトに戻す
            Me.myTrackSetting.SetDefault()
            ' The existing members are reset in place rather than replaced, so any caller still
            ' holding these TrackSetting or TrackCounter objects sees the defaults. Unlike the
            ' constructor, this also restores the display flag.
            Me.myTrackCounter.SetDefault()
            '状態値をデフォルトに戻す
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            Me.myExecuteCounterClear = CStr(False)
            Me.myIsDisplay = True
        End Sub

        ''' -------------------------------------------------------------------------------
        ''' <summary>
        ''' データが登録内容かを返します。
        ''' </summary>
        ''' <returns>登録内容のデータ：True / それ以外：False</returns>
        ''' -------------------------------------------------------------------------------
        Public Function IsEntry() As Boolean
            ' Registered counts as an entry, and so do the three edit states. NotRegistered, the
            ' error flags and any other flag give False.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified _
                   , CEnumDefine.EEditFlag.Appended _
                   , CEnumDefine.EEditFlag.Deleted _
                   , CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' -------------------------------------------------------------------------------
        ''' <summary>
        ''' データが編集データかを返します。
        ''' </summary>
        ''' <returns>編集データ：True / それ以外：False</returns>
        ''' -------------------------------------------------------------------------------
        Public Function IsEdited() As Boolean
            ' This is the same set as IsEntry without Registered, so an unchanged registered track
            ' is an entry but is not edited.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified _
                   , CEnumDefine.EEditFlag.Appended _
                   , CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' -------------------------------------------------------------------------------
        ''' <summary>
        ''' データがエラー状態かを返します。
        ''' </summary>
        ''' <returns>エラー状態：True / それ以外：False</returns>
        ''' -------------------------------------------------------------------------------
        Public Function IsError() As Boolean
            ' Neither error flag is part of IsEntry, which is why IsExist checks both predicates.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.OnError _
                   , CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' -------------------------------------------------------------------------------
        ''' <summary>
        ''' 削除対象かを返します。
        ''' </summary>
        ''' <returns>削除対象：True / それ以外：False</returns>
        ''' -------------------------------------------------------------------------------
        Public Function IsDeleted() As Boolean
            ' A Deleted track also satisfies IsEntry and IsEdited, so callers that must treat
            ' deletions differently need to check this first.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 存在確認
        ''' </summary>
        ''' <returns>登録内容のデータ：True / それ以外：False</returns>
        ''' <remarks>ホストと内容が一致することをユーザーに表現する為の単純比較</remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both predicates without short-circuiting. For example, OnErrorDuplicate
            ' gives IsEntry False and IsError True, so the result is True, while NotRegistered
            ' gives False.
            Return (Me.IsEntry() Or Me.IsError())
        End Function

        ''' <summary>
        ''' カウンタークリアフラグ
        ''' </summary>
        ''' <remarks>カウンタークリア実行フラグ</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case and throws
                ' InvalidCastException for text that is not a Boolean or a number.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                myExecuteCounterClear = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' 表示用フラグ(true: 表示, false: 非表示)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                ' Because this property is XmlIgnore, XML deserialization leaves the field at its
                ' initializer value, True.
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property

#Region "パッケージ出力"

        ''' <summary>パッケージデータ項目名(出力順に設定)</summary>
        Private Shared m_PackageDataName As StringCollection
        ''' <summary>
        ''' The shared constructor runs once before the type is first used and registers 29 names.
        ''' Their order is the column order of GetPackageDataRecord, so adding a name needs a
        ''' matching Append at the same position there.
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

        ''' <summary>
        ''' パッケージ出力項目名のヘッダー行を返します。
        ''' </summary>
        ''' <returns>タブ区切りのパッケージ出力項目名</returns>
        Public Shared Function GetPackageHeader() As String
            Dim buf As New StringBuilder
            ' The loop stops at Count-2 so that the last name is appended without a tab. For
            ' example, the names A, B and C give "A<tab>B<tab>C" with no trailing separator.
            For index As Integer = 0 To (m_PackageDataName.Count - 2)
                buf.Append((m_PackageDataName(index) & ControlChars.Tab))
            Next
            buf.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return buf.ToString
        End Function

        ''' <summary>
        ''' パッケージ出力項目の値を返します。
        ''' </summary>
        ''' <param name="IsAppend">True:一覧にないデータ False:一覧にあるデータ</param>
        ''' <returns>パッケージ出力項目の値</returns>
        ''' <remarks>
        ''' データの順番は、m_PackageDataNameに設定されたデータの順になります。
        ''' </remarks>
        ''' -----------------------------------------------------------------------------------
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String

            ' Every value is followed by a tab except the last one, matching the header. The &
            ' operator turns a Nothing value into an empty field. IsAppend fills the 18th column,
            ' which the header names CreateConditionAuto.
            Dim buf As New StringBuilder

            'TrackNo
            buf.Append(Me.TrackSetting.TrackID & ControlChars.Tab)

            'TrackType
            buf.Append(Me.TrackSetting.TrackType & ControlChars.Tab)

            'TrackName
            buf.Append(Me.TrackSetting.TrackName & ControlChars.Tab)

            'TrackInfo
            buf.Append(Me.TrackSetting.TrackInfo & ControlChars.Tab)

            'TrackPassword
            buf.Append(Me.TrackSetting.TrackPassword & ControlChars.Tab)

            'TotalPrintLimitOn
            buf.Append(Me.TrackSetting.TotalPrint.LimitOn & ControlChars.Tab)

            'TotalPrintLimit
            buf.Append(Me.TrackSetting.TotalPrint.Limit & ControlChars.Tab)

            'BoxNumberLimitOn
            buf.Append(Me.TrackSetting.BoxNumberLimit.LimitOn & ControlChars.Tab)

            'BoxNumberLimit
            buf.Append(Me.TrackSetting.BoxNumberLimit.Limit & ControlChars.Tab)

            'BwPrintLimitOn
            buf.Append(Me.TrackSetting.BwPrint.LimitOn & ControlChars.Tab)

            'BwPrintPrint
            buf.Append(Me.TrackSetting.BwPrint.Print & ControlChars.Tab)

            'BwPrintLimit
            buf.Append(Me.TrackSetting.BwPrint.Limit & ControlChars.Tab)

            'ColorPrintLimitOn
            buf.Append(Me.TrackSetting.ColorPrint.LimitOn & ControlChars.Tab)

            'ColorPrintPrint
            buf.Append(Me.TrackSetting.ColorPrint.Print & ControlChars.Tab)

            'ColorPrintLimit
            buf.Append(Me.TrackSetting.ColorPrint.Limit & ControlChars.Tab)

            'ColorSend
            buf.Append(Me.TrackSetting.ColorSend.Send & ControlChars.Tab)

            'AccountStop
            buf.Append(Me.TrackSetting.AccountStop & ControlChars.Tab)

            '追加フラグ
            buf.Append(IsAppend.ToString() & ControlChars.Tab)

            'ChangePassFlg
            If Me.TrackSetting.TrackPassword Is Nothing Then
                ' ChangePassFlg only reports whether TrackPassword is Nothing, so an empty-string
                ' password still gives "True".
                buf.Append(Boolean.FalseString)
            Else
                buf.Append(Boolean.TrueString)
            End If
            ' Both branches above omit the separator, so it is added once here.
            buf.Append(ControlChars.Tab)

            'FunctionLimitPrint
            buf.Append(Me.TrackSetting.FunctionLimit.EnablePrint2 & ControlChars.Tab)

            'FunctionLimitPrintSend
            buf.Append(Me.TrackSetting.FunctionLimit.EnablePrintSend2 & ControlChars.Tab)

            'FunctionLimitScan
            buf.Append(Me.TrackSetting.FunctionLimit.EnableScan2 & ControlChars.Tab)

            'FunctionLimitCopy
            buf.Append(Me.TrackSetting.FunctionLimit.EnableCopy2 & ControlChars.Tab)

            'FunctionLimitFaxSend
            buf.Append(Me.TrackSetting.FunctionLimit.EnableFaxSend2 & ControlChars.Tab)

            'CopyCustomPatternEnable
            buf.Append(Me.TrackSetting.CopyCustomPattern.Enable & ControlChars.Tab)

            'CopyCustomPatternPattern
            If Me.TrackSetting.CopyCustomPattern.IsEnable Then
                ' The pattern text is written only while the pattern is enabled.
                buf.Append(Me.TrackSetting.CopyCustomPattern.CustomPattern & ControlChars.Tab)
            Else
                ' A disabled pattern still emits its tab, leaving an empty field so that later
                ' columns stay aligned with the header.
                buf.Append(ControlChars.Tab)
            End If

            'ScanCustomPatternEnable
            buf.Append(Me.TrackSetting.ScanCustomPattern.Enable & ControlChars.Tab)

            'ScanCustomPatternPattern
            If Me.TrackSetting.ScanCustomPattern.IsEnable Then
                buf.Append(Me.TrackSetting.ScanCustomPattern.CustomPattern & ControlChars.Tab)
            Else
                ' The same alignment rule applies as for the copy pattern.
                buf.Append(ControlChars.Tab)
            End If

            'BoxOperation
            If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse _
               Me.TrackSetting.BoxOperation = "Public" Then
                ' Nothing, an empty string or exactly "Public" is written as "Public", and any
                ' other value, such as "Private", becomes "Delete". This final column has no
                ' trailing tab.
                buf.Append("Public")
            Else
                buf.Append("Delete")
            End If

            Return buf.ToString
        End Function

#End Region

    End Class

    ''' -----------------------------------------------------------------------------------
    ''' <summary>トラックデータのコレクション</summary>
    ''' -----------------------------------------------------------------------------------
    <Serializable()> _
    <Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits CollectionBase
        Implements ICopyPastable

        ''' <summary>要素にアクセスします</summary>
        ''' <remarks>コレクションの要素にアクセス</remarks>
        Public Default Property Item(ByVal index As Integer) As CTrackInfo
            Get
                ' An index outside 0 to Count-1 makes the underlying list throw
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CTrackInfo)
            End Get
            Set(ByVal Value As CTrackInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>オブジェクトを追加します</summary>
        ''' <param name="value">追加するオブジェクト</param>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            ' Returns the position of the new element. The same instance can be added twice, while
            ' Nothing is rejected by CollectionBase's default validation.
            Return List.Add(value)
        End Function

        ''' <summary>オブジェクトの位置を返します</summary>
        ''' <param name="value">コレクション内のオブジェクト</param>
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            ' The list searches with Object.Equals, and CTrackInfo only overloads Equals for its
            ' own type without overriding it, so IndexOf, Contains and Remove match by reference.
            ' A value-equal copy made with Copy is not found.
            Return List.IndexOf(value)
        End Function

        ''' <summary>オブジェクトを挿入します</summary>
        ''' <param name="index">挿入したいインデックス番号</param>
        ''' <param name="value">要素にするオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>オブジェクトを削除します</summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CTrackInfo)
            ' This removes the element only when this exact instance is present, for the same
            ' reference-matching reason as IndexOf.
            List.Remove(value)
        End Sub

        ''' <summary>オブジェクトが、コレクション内に存在するかどうかを返します</summary>
        ''' <param name="value">コレクション内のオブジェクト</param>
        ''' <returns>存在すればTrue、なければFalse</returns>
        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            ' Lookup is by reference, so this is False for a value-equal copy of a stored track.
            Return List.Contains(value)
        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' プロパティの値をコピーし返します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' ----------------------------------------------------------------------------
        Public Function Copy() As CTrackInfoCollection
            ' Each element is copied through CTrackInfo.Copy in index order, so the new collection
            ' holds new CTrackInfo objects in the same positions.
            Dim objInfo As New CTrackInfoCollection
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' The comparison is positional: the same tracks in a different order give False. Each pair
        ''' uses the CTrackInfo overload of Equals, so edit and display flags are ignored.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' TrackIDで該当するトラックデータを返す。
        ''' </summary>
        ''' <param name="TrackID">トラック番号</param>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                ' TrackID is held as text and parsed for each element. Entries that are not
                ' numeric are skipped, "007" matches TrackID 7, the first match wins, and Nothing
                ' is returned when no element matches.
                For i As Integer = 0 To Me.Count - 1
                    Dim parsedID As Integer
                    If Integer.TryParse(Me.Item(i).TrackSetting.TrackID, parsedID) AndAlso _
                       parsedID = TrackID Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' nameで該当するトラックデータを返す。
        ''' </summary>
        ''' <param name="TrackName">トラック名</param>
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' Nothing or an empty name returns Nothing without scanning. Otherwise
                ' String.Equals compares ordinally, so "abc" does not match "ABC", and the first
                ' match is returned.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then
                    Return Nothing
                Else
                    For i As Integer = 0 To Me.Count - 1
                        If TrackName.Equals(Me.Item(i).TrackSetting.TrackName) Then
                            Return Me.Item(i)
                        End If
                    Next
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' 登録内容(FLAG_REGISTERED)の要素数を返す。
        ''' </summary>
        Public Function GetEntryCount() As Integer
            ' Only Registered is counted, which is narrower than IsEntry. For example, elements
            ' flagged Registered, Modified and Deleted give 1.
            Dim iCnt As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    iCnt += 1
                End If
            Next
            Return iCnt
        End Function

        ''' <summary>
        ''' エラー状態の要素があるかを返す。
        ''' </summary>
        Public Function IsError() As Boolean
            ' The scan stops at the first element in an error state, and an empty collection gives
            ' False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集状態の要素があるかを返す。
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' The scan stops at the first Modified, Appended or Deleted element, and an empty
            ' collection gives False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function


        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' Returns a fixed key for ICopyPastable that is the same for every instance and does
            ' not depend on the contents.
            Return "DataObjectV50"
        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' The class names only ICopyPastable as an interface, so this ICloneable member is
            ' reached through it. The clone is the element-by-element copy built by Copy.
            Return Copy()
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only the collection's type is recorded in the serialization info, and no element
            ' values are added here.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        ''' <summary>
        ''' データ数を返します。
        ''' </summary>
        ''' <returns>データ数</returns>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Reports the same number as Count for the ICopyPastable interface.
            Return Me.Count
        End Function

    End Class

End Namespace
