' Keeps one track's settings and counter together with an edit-state flag, a counter-clear flag
' and a display flag, and turns the track into tab-separated export text. The edit-state flag
' drives the IsEntry, IsEdited, IsError, IsDeleted and IsExist queries, and SetDefault puts every
' field back to its starting state. GetPackageHeader and GetPackageDataRecord produce a header row
' and one data row of the same 29 columns. The header names live in a shared list filled once by
' the shared constructor, so both methods depend on its order matching the append order in
' GetPackageDataRecord.
Imports System
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth

    ''' <summary>
    ''' トラック情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="TrackInfo")> _
    Public Class CTrackInfo

        ''' <summary>
        ''' トラック設定情報クラス
        ''' </summary>
        Private myTrackSetting As Parameter.CTrackSetting = New Parameter.CTrackSetting

        ''' <summary>
        ''' トラック設定情報プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackSetting() As Parameter.CTrackSetting
            Get
                Return myTrackSetting
            End Get
            Set(ByVal value As Parameter.CTrackSetting)
                myTrackSetting = value
            End Set
        End Property

        ''' <summary>
        ''' トラックカウンタクラス
        ''' </summary>
        Private myTrackCounter As Parameter.CTrackCounter = New Parameter.CTrackCounter

        ''' <summary>
        ''' トラックカウンタプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackCounter() As Parameter.CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal value As Parameter.CTrackCounter)
                myTrackCounter = value
            End Set
        End Property

        ''' <summary>保存データの最後の操作状態</summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>保存データの最後の操作状態</summary>
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' トラックカウンタ削除プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myExecuteCounterClear As String = False
        ''' <summary>
        ''' The backing field is initialized with Boolean False, which becomes the text "False". The
        ''' flag is kept as "True" or "False" text so that it serializes as a string, while
        ''' IsExecuteCounterClear exposes it as a Boolean.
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
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '完成品である状態
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfo
            Dim oNewObject As New CTrackInfo()

            With oNewObject
                ' The settings and counter come from their own Copy methods, while EditFlag, the
                ' counter-clear text and the display flag are plain values copied as they stand.
                .TrackSetting = Me.TrackSetting.Copy()
                .TrackCounter = Me.TrackCounter.Copy()
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With

            Copy = oNewObject
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean

            With objInfo
                ' Only TrackSetting, TrackCounter and the counter-clear text take part, so two
                ' tracks that differ only in EditFlag or IsDisplayValue still compare equal.
                ' objInfo must not be Nothing.
                If Me.TrackSetting.Equals(.TrackSetting) = False Then Return False
                If Me.TrackCounter.Equals(.TrackCounter) = False Then Return False
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False
            End With
            Return True

        End Function

        ''' <summary>
        ''' デフォルト値設定管理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' The setting and counter objects are kept and told to reset themselves rather than
            ' replaced with new ones, and the remaining fields return to their declaration values.
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            ' NotRegistered matches the declaration default, and none of IsEntry, IsEdited,
            ' IsError or IsDeleted accept it, so after a reset IsExist returns False.
            myEditFlag = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = False
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' 内容変更有無
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Unlike IsEdited, Registered also gives True here, while NotRegistered, OnError,
            ' OnErrorDuplicate and any other value give False.
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Device.Common.CEnumDefine.EEditFlag.Appended
                    Return True
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Device.Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集されているか否か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Only the three change states count, e.g. Registered gives False here but True from
            ' IsEntry.
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Device.Common.CEnumDefine.EEditFlag.Appended
                    Return True
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラー状態か否か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' The two error states are kept apart from IsEntry's states, which is why IsExist
            ' needs both checks.
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError
                    Return True
                Case Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 削除状態か否か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 中身が存在するかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, but both only read the flag, so the result is the same as
            ' OrElse. For example, OnErrorDuplicate gives False from IsEntry and True from
            ' IsError, so IsExist is True.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        ''' <summary>
        ''' トラックカウンタ削除管理用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' The text is parsed as a Boolean: "True" and "False" work in any letter case, as
                ' do numeric strings where zero means False, and any other text raises
                ' InvalidCastException.
                Return CType(Me.myExecuteCounterClear, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Boolean-to-String conversion writes "True" or "False", so a value set here
                ' always reads back.
                Me.myExecuteCounterClear = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' 表示・非表示管理用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myIsDisplay As Boolean = True
        ''' <summary>
        ''' XmlIgnore keeps the display flag out of serialized XML, so a deserialized track always
        ''' starts displayed (True) regardless of the state it was in when saved.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return Me.myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                Me.myIsDisplay = value
            End Set
        End Property

        Public Shared Function GetPackageHeader() As String
            ' Joins the names with tabs: names 0 to Count-2 each get a trailing tab and the last
            ' name is appended alone, e.g. 29 names give 28 tabs and no trailing tab. The list
            ' must hold at least one name, which the shared constructor ensures.
            Dim myBuffer As New System.Text.StringBuilder

            ''パッケージするフィールド名一覧
            For i As Integer = 0 To m_PackageDataName.Count - 2
                myBuffer.Append(m_PackageDataName(i) + vbTab)
            Next
            myBuffer.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return myBuffer.ToString()

        End Function

        ''' <summary>
        ''' エクスポート項目
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' エクスポート項目のコンテンツを作成する
        ''' </summary>
        ''' <param name="IsAppend"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String

            ' Builds 29 tab-separated columns in the same order as the header, with no tab after
            ' the last one.
            Dim myBuffer As New System.Text.StringBuilder

            ''パッケージするフィールドデータ一覧
            myBuffer.Append(TrackSetting.TrackID + vbTab)
            myBuffer.Append(TrackSetting.TrackType + vbTab)
            myBuffer.Append(TrackSetting.TrackName + vbTab)
            myBuffer.Append(TrackSetting.TrackInfo + vbTab)
            myBuffer.Append(TrackSetting.TrackPassword + vbTab)

            myBuffer.Append(TrackSetting.TotalPrint.LimitOn + vbTab)
            myBuffer.Append(TrackSetting.TotalPrint.Limit + vbTab)

            myBuffer.Append(TrackSetting.BoxNumberLimit.LimitOn + vbTab)
            myBuffer.Append(TrackSetting.BoxNumberLimit.Limit + vbTab)

            myBuffer.Append(TrackSetting.BwPrint.LimitOn + vbTab)
            myBuffer.Append(TrackSetting.BwPrint.Print + vbTab)
            myBuffer.Append(TrackSetting.BwPrint.Limit + vbTab)

            myBuffer.Append(TrackSetting.ColorPrint.LimitOn + vbTab)
            myBuffer.Append(TrackSetting.ColorPrint.Print + vbTab)
            myBuffer.Append(TrackSetting.ColorPrint.Limit + vbTab)

            myBuffer.Append(TrackSetting.ColorSend.Send + vbTab)

            myBuffer.Append(TrackSetting.AccountStop + vbTab)

            ' IsAppend fills the CreateConditionAuto column with "True" or "False", and it is
            ' False when the caller omits it.
            myBuffer.Append(IsAppend.ToString() + vbTab)
            ' In the ChangePassFlg column, only a Nothing password writes False, and any other
            ' value writes True.
            If TrackSetting.TrackPassword Is Nothing Then
                myBuffer.Append(Boolean.FalseString)
            Else
                myBuffer.Append(Boolean.TrueString)
            End If
            myBuffer.Append(vbTab)
            'FunctionLimit
            myBuffer.Append(TrackSetting.FunctionLimit.EnablePrint2 + vbTab)
            myBuffer.Append(TrackSetting.FunctionLimit.EnablePrintSend2 + vbTab)
            myBuffer.Append(TrackSetting.FunctionLimit.EnableScan2 + vbTab)
            myBuffer.Append(TrackSetting.FunctionLimit.EnableCopy2 + vbTab)
            myBuffer.Append(TrackSetting.FunctionLimit.EnableFaxSend2 + vbTab)

            ' Copy Custom Pattern
            myBuffer.Append(TrackSetting.CopyCustomPattern.Enable + vbTab)
            ' When the copy pattern is off, its pattern column is written empty as a lone tab so
            ' that later columns keep their positions, and the scan pattern below follows the same
            ' rule.
            If TrackSetting.CopyCustomPattern.IsEnable Then
                myBuffer.Append(TrackSetting.CopyCustomPattern.CustomPattern + vbTab)
            Else
                myBuffer.Append(vbTab)
            End If

            ' Scan Custom Pattern
            myBuffer.Append(TrackSetting.ScanCustomPattern.Enable + vbTab)
            If TrackSetting.ScanCustomPattern.IsEnable Then
                myBuffer.Append(TrackSetting.ScanCustomPattern.CustomPattern + vbTab)
            Else
                myBuffer.Append(vbTab)
            End If

            ' Box Operation
            If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse Me.TrackSetting.BoxOperation = "Public" Then
                ' Nothing, empty or "Public" export as "Public", and any other text exports as
                ' "Delete".
                myBuffer.Append("Public")
            Else
                myBuffer.Append("Delete")
            End If

            ' The BoxOperation column ends the row without a tab, matching the header's last name.
            Return myBuffer.ToString()
        End Function

        ''' <summary>
        ''' This runs once before the type is first used, and the shared field initializer creates
        ''' the list before these Adds. The order here is the column order, so adding, removing or
        ''' moving a name needs the same change in GetPackageDataRecord.
        ''' </summary>
        Shared Sub New()
            ''パッケージするフィールド名一覧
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
End Namespace
