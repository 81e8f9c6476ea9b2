' Holds one track's settings and counters plus an edit-state flag, and writes the track as one
' tab-separated package-data row that matches a header row built from a shared name list. The
' shared constructor fills 29 column names once; GetPackageHeader joins them and
' GetPackageDataRecord emits 29 values in the same order, so the two must change together. The
' EditFlag value alone drives the state checks that CTrackInfoCollection aggregates. Copy, Equals
' and SetDefault reach the nested setting and counter objects through those objects' own methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Namespace UserAuth
    ''' <summary>
    ''' グループの情報を保持するクラスです
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="TrackInfo")> _
    Public Class CTrackInfo
#Region "メンバー"
        ''' <summary>
        ''' Setting and counter objects are created with the instance and reset in place by
        ''' SetDefault, so they are Nothing only if a caller assigns Nothing through the property.
        ''' </summary>
        Private myTrackSetting As New CTrackSetting
        Private myTrackCounter As New CTrackCounter
        ''' <summary>
        ''' NotRegistered makes every state check below return False, so a new track does not count
        ''' as existing.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Stored as text: the Boolean False initializer is converted to the string "False", and
        ''' IsExecuteCounterClear converts it back to Boolean on each read.
        ''' </summary>
        Private myExecuteCounterClear As String = False
        ''' <summary>
        ''' Exposed only through IsDisplayValue, which is XmlIgnore, so XML serialization never
        ''' writes it and a deserialized track gets True.
        ''' </summary>
        Private myIsDisplay As Boolean = True

        ''' <summary>
        ''' Shared by all instances; the order of the names is the column order of every header and
        ''' record row.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

#Region "パッケージデータのヘッダー/レコードを生成する"
        ''' <summary>
        ''' Runs once before the class is first used, so the name list always holds its 29 entries
        ''' before GetPackageHeader reads it.
        ''' </summary>
        Shared Sub New()
            ' ヘッダーの設定(※Key１つに対して１つ必須)
            m_PackageDataName = New System.Collections.Specialized.StringCollection()
            m_PackageDataName.Add("TrackNo") ' 基本項目 TrackNo
            m_PackageDataName.Add("TrackType")
            m_PackageDataName.Add("TrackName")
            m_PackageDataName.Add("TrackInfo")
            m_PackageDataName.Add("TrackPassword")
            m_PackageDataName.Add("TotalPrintLimitOn") ' 総印刷枚数
            m_PackageDataName.Add("TotalPrintLimit")
            m_PackageDataName.Add("BoxNumberLimitOn")
            m_PackageDataName.Add("BoxNumberLimit") ' ボックス数（合計）
            m_PackageDataName.Add("BwPrintLimitOn") ' 枚数制限設定
            m_PackageDataName.Add("BwPrintPrint")
            m_PackageDataName.Add("BwPrintLimit")
            m_PackageDataName.Add("ColorPrintLimitOn")
            m_PackageDataName.Add("ColorPrintPrint")
            m_PackageDataName.Add("ColorPrintLimit")
            m_PackageDataName.Add("ColorSend")
            m_PackageDataName.Add("AccountStop")
            m_PackageDataName.Add("CreateConditionAuto")
            m_PackageDataName.Add("ChangePassFlg")
            m_PackageDataName.Add("FunctionLimitPrint") ' プリント機能制限
            m_PackageDataName.Add("FunctionLimitPrintSend") ' プリント機能制限
            m_PackageDataName.Add("FunctionLimitScan") ' プリント機能制限
            m_PackageDataName.Add("FunctionLimitCopy") ' プリント機能制限
            m_PackageDataName.Add("FunctionLimitFaxSend") ' プリント機能制限
            m_PackageDataName.Add("CopyCustomPatternEnable") ' コピーカスタムパターン
            m_PackageDataName.Add("CopyCustomPatternCustomPattern")
            m_PackageDataName.Add("ScanCustomPatternEnable") ' スキャンカスタムパターン
            m_PackageDataName.Add("ScanCustomPatternCustomPattern")
            m_PackageDataName.Add("BoxOperation")
        End Sub

        Public Shared Function GetPackageHeader() As String
            Dim header As New System.Text.StringBuilder()

            ' Appends every name but the last followed by a tab, then the last name alone, so 29
            ' names give 28 tabs and no trailing separator.
            For index As Integer = 0 To m_PackageDataName.Count - 2
                header.Append(m_PackageDataName(index) & ControlChars.Tab)
            Next

            header.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return header.ToString()
        End Function

        ''' <summary>
        ''' Every value but the last ends with a tab, giving 29 columns that line up with
        ''' GetPackageHeader; a Nothing string joined with &amp; becomes an empty column rather than
        ''' an error.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            Dim dataRecord As New System.Text.StringBuilder()

            ' TrackID fills the TrackNo column, and the following columns keep the header order
            ' through AccountStop in column 17.
            dataRecord.Append(Me.TrackSetting.TrackID & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.TrackType & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.TrackName & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.TrackInfo & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.TrackPassword & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.TotalPrint.LimitOn & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.TotalPrint.Limit & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.BoxNumberLimit.LimitOn & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.BoxNumberLimit.Limit & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.BwPrint.LimitOn & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.BwPrint.Print & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.BwPrint.Limit & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.ColorPrint.LimitOn & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.ColorPrint.Print & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.ColorPrint.Limit & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.ColorSend.Send & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.AccountStop & ControlChars.Tab)
            ' IsAppend fills the CreateConditionAuto column, column 18; callers that omit it write
            ' "False".
            dataRecord.Append(IsAppend.ToString() & ControlChars.Tab)
            ' ChangePassFlg, column 19, is False only when TrackPassword is Nothing; any assigned
            ' string gives True.
            If Me.TrackSetting.TrackPassword Is Nothing Then
                dataRecord.Append(Boolean.FalseString)
            Else
                dataRecord.Append(Boolean.TrueString)
            End If
            dataRecord.Append(ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.FunctionLimit.EnablePrint2 & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.FunctionLimit.EnablePrintSend2 & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.FunctionLimit.EnableScan2 & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.FunctionLimit.EnableCopy2 & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.FunctionLimit.EnableFaxSend2 & ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.CopyCustomPattern.Enable & ControlChars.Tab)
            ' When the copy pattern is disabled, the pattern column is left empty but its tab is
            ' still written, which keeps column 26 and every later column aligned.
            If Me.TrackSetting.CopyCustomPattern.IsEnable Then
                dataRecord.Append(Me.TrackSetting.CopyCustomPattern.CustomPattern & ControlChars.Tab)
            Else
                dataRecord.Append(ControlChars.Tab)
            End If
            dataRecord.Append(Me.TrackSetting.ScanCustomPattern.Enable & ControlChars.Tab)
            ' The same rule applies to the scan pattern in column 28.
            If Me.TrackSetting.ScanCustomPattern.IsEnable Then
                dataRecord.Append(Me.TrackSetting.ScanCustomPattern.CustomPattern & ControlChars.Tab)
            Else
                dataRecord.Append(ControlChars.Tab)
            End If
            ' BoxOperation, the last column, is reduced to two words: Nothing, empty or "Public"
            ' give "Public", and any other value such as "Private" gives "Delete".
            If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse Me.TrackSetting.BoxOperation = "Public" Then
                dataRecord.Append("Public")
            Else
                dataRecord.Append("Delete")
            End If

            Return dataRecord.ToString()
        End Function
#End Region

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' トラック設定を保持するクラスのプロパティです
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackSetting() As CTrackSetting
            Get
                Return Me.myTrackSetting
            End Get
            Set(ByVal Value As CTrackSetting)
                Me.myTrackSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' トラックカウンタを保持するクラスのプロパティです
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackCounter() As CTrackCounter
            Get
                Return Me.myTrackCounter
            End Get
            Set(ByVal Value As CTrackCounter)
                Me.myTrackCounter = Value
            End Set
        End Property
        ''' <summary>
        ''' 編集状態（新規登録、上書き、削除等）を保持するプロパティです
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' カウンタクリア実行可否を保持するプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExecuteCounterClear As String
            Get
                Return Me.myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                Me.myExecuteCounterClear = Value
            End Set
        End Property
#End Region

#Region " コンストラクタ "
        Public Sub New()

        End Sub
#End Region

#Region " メソッド "
        ''' <summary>
        ''' オブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfo
            ' New setting and counter objects come from their Copy methods, while EditFlag, the
            ' counter-clear text and the display flag are copied as values.
            Dim objTrackInfo As New CTrackInfo

            With objTrackInfo
                .TrackSetting = Me.TrackSetting.Copy()
                .TrackCounter = Me.TrackCounter.Copy()
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With

            Return objTrackInfo
        End Function
        ''' <summary>
        ''' オブジェクトの値が等しいかどうかを判断します
        ''' </summary>
        ''' <param name="objInfo">比較対象となるオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            ' Only the setting, the counter and the counter-clear text are compared, so two tracks
            ' that differ only in EditFlag or IsDisplayValue are equal; a Nothing objInfo throws
            ' NullReferenceException.
            With objInfo
                If Me.TrackSetting.Equals(.TrackSetting) = False Then Return False
                If Me.TrackCounter.Equals(.TrackCounter) = False Then Return False
                ' The stored text is compared, so "False" and "false" differ even though both
                ' convert to the same Boolean.
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 要素の状態をデフォルト値にする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the existing setting and counter objects rather than creating new ones, so
            ' any other holder of those references sees the reset values too.
            Me.myTrackSetting.SetDefault()
            Me.myTrackCounter.SetDefault()
            ' Restores the state of a new instance: NotRegistered, counter clear "False" and
            ' displayed.
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            Me.myExecuteCounterClear = False
            Me.myIsDisplay = True

        End Sub

        ''' <summary>
        ''' エントリの登録がされているかを確認する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean

            ' Registered and the three edit states count as entries; NotRegistered, the error
            ' states and any other value do not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' エントリが編集されているかを確認する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' Unlike IsEntry, Registered on its own is not an edit, while Deleted counts both as
            ' an entry and as an edit.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function
        ''' <summary>
        ''' エラーエントリであるかどうかを確認する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            ' OnError and OnErrorDuplicate are the only error states, and neither counts in
            ' IsEntry, which is why IsExist checks both.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' 要素が削除されているかを取得する
        ''' </summary>
        ''' <returns>要素が削除されている場合：True / 削除されていない場合：False　</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean

            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' エントリの登録がされているか、エラーが発生しているかを確認する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean

            Dim rtnVal As Boolean = False

            ' Example: Registered gives True through IsEntry, OnErrorDuplicate gives True through
            ' IsError, and NotRegistered gives False; Or evaluates both calls, which changes
            ' nothing because neither call alters state.
            rtnVal = Me.IsEntry Or Me.IsError

            Return rtnVal

        End Function
        ''' <summary>
        ''' カウンタのクリア可否を表す値をBoolean型で取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsExecuteCounterClear As Boolean
            Get
                ' The string is converted to Boolean on each read: "True" or "False" in any case
                ' convert, numeric text maps zero to False and anything else to True, and other
                ' text throws InvalidCastException.
                Return Me.ExecuteCounterClear
            End Get
            Set(value As Boolean)
                ' The Boolean is stored back as the text "True" or "False".
                Me.ExecuteCounterClear = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this out of XML, so only Copy carries the display flag from one object
        ''' to another, and Equals does not compare it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsDisplayValue As Boolean
            Get
                Return Me.myIsDisplay
            End Get
            Set(value As Boolean)
                Me.myIsDisplay = value
            End Set
        End Property

#End Region

    End Class
End Namespace
