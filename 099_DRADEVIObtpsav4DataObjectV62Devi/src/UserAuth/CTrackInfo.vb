' Represents one track as XML-serializable state and turns it into a tab-separated export line. A
' CTrackInfo pairs a CTrackSetting with a CTrackCounter and carries a CEnumDefine.EEditFlag, which
' IsEntry, IsEdited, IsError, IsDeleted and IsExist classify. The counter-clear choice is kept as
' Boolean text so it serializes as a string. IsExecuteCounterClear and IsDisplayValue are Boolean
' views that XML serialization skips. GetPackageHeader and GetPackageDataRecord produce names and
' values in the same 29-column order, so a header line followed by record lines forms one table.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' トラック設定情報
    ''' </summary>
    <Xml.Serialization.XmlType("TrackInfo")> _
    Public Class CTrackInfo

        ''' <summary>
        ''' トラック情報
        ''' </summary>
        Private myTrackSetting As New CTrackSetting
        ''' <summary>
        ''' トラックカウンター
        ''' </summary>
        Private myTrackCounter As New CTrackCounter
        ''' <summary>
        ''' トラック編集状態
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' トラックカウンター・クリアの実行要否
        ''' </summary>
        Private myExecuteCounterClear As String = CStr(False)
        ''' <summary>
        ''' トラック情報
        ''' </summary>
        Public Property TrackSetting() As CTrackSetting
            Get
                Return myTrackSetting
            End Get
            Set(ByVal Value As CTrackSetting)
                myTrackSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' トラックカウンター
        ''' </summary>
        Public Property TrackCounter() As CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal Value As CTrackCounter)
                myTrackCounter = Value
            End Set
        End Property
        ''' <summary>
        ''' トラック編集状態
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' トラックカウンター・クリアの実行要否
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                ' Kept as a string so XML serialization writes it as text; IsExecuteCounterClear
                ' converts it to and from Boolean.
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        Public Function Copy() As CTrackInfo
            ' Deep copy: the setting and counter are rebuilt through their own Copy, while the
            ' enum, string and Boolean are copied by value; IsDisplayValue is carried over even
            ' though Equals ignores it.
            Dim objCopy As New CTrackInfo
            With objCopy
                .TrackSetting = Me.TrackSetting.Copy()
                .TrackCounter = Me.TrackCounter.Copy()
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価を判定する
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>true：等価、false：非等価</returns>
        Public Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            ' Compares only the setting, the counter and the counter-clear string. EditFlag and
            ' IsDisplayValue are not compared, so a Registered track and a Modified copy holding
            ' the same data count as equal.
            With objInfo

                If Not Me.TrackSetting.Equals(.TrackSetting) Then
                    Return False
                End If
                If Not Me.TrackCounter.Equals(.TrackCounter) Then
                    Return False
                End If
                ' Compared as strings, so "True" and "true", which CBool reads alike, are not
                ' equal here.
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 初期化する
        ''' </summary>
        Public Sub SetDefault()
            ' Resets the existing setting and counter objects in place instead of replacing them,
            ' so a caller already holding those references sees the defaults; the flags return to
            ' the field initializer values.
            Me.myTrackSetting.SetDefault()
            Me.myTrackCounter.SetDefault()
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            Me.myExecuteCounterClear = CStr(False)
            Me.myIsDisplay = True
        End Sub


        ''' <summary>
        ''' エントリ判定を行う
        ''' </summary>
        ''' <returns>true：エントリ、false：ノットエントリ</returns>
        Public Function IsEntry() As Boolean
            ' Registered plus the three pending edit states count as an entry; any other flag,
            ' including the initial NotRegistered and the error flags, gives False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集対象判定を行う
        ''' </summary>
        ''' <returns>true：編集対象、false：編集非対象</returns>
        Public Function IsEdited() As Boolean
            ' Same set as IsEntry minus Registered, so this is True only while a change is
            ' pending.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified _
                   , CEnumDefine.EEditFlag.Appended _
                   , CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' エラー判定を行う
        ''' </summary>
        ''' <returns>true：エラー、false：ノットエラー</returns>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate are the only error states; IsExist also treats them as
            ' existing.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError _
                   , CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 削除判定を行う
        ''' </summary>
        ''' <returns>true：削除、false：非削除</returns>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 存在判定を行う
        ''' </summary>
        ''' <returns>True:存在する False:存在しない</returns>
        Public Function IsExist() As Boolean
            ' A track exists when it is an entry or in error, so a track still at the initial
            ' NotRegistered flag does not exist.
            Return IsEntry() Or IsError()
        End Function

#Region "追加プロパティ"
        ''' <summary>
        ''' トラックカウンター・クリアの実行要否
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool parses the stored text: "True" and "False" in any letter case work, and
                ' text that is not a Boolean raises InvalidCastException.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes back "True" or "False", the same form the field initializer uses.
                myExecuteCounterClear = CStr(value)
            End Set
        End Property
#End Region

#Region "共通フィールド"
        ''' <summary>
        ''' 表示フラグ：内部用
        ''' </summary>
        Private myIsDisplay As Boolean = True
        ''' <summary>
        ''' 表示フラグ
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property
#End Region

#Region "外部連携"
        ''' <summary>
        ''' パッケージデータ名称定数
        ''' </summary>
        Private Shared m_PackageDataName As New Specialized.StringCollection
        ''' <summary>
        ''' 静的コンストラクタ
        ''' </summary>
        Shared Sub New()
            ' Runs once before the class is first used and fixes the column order of the export.
            ' GetPackageDataRecord appends values in exactly this order, so adding, removing or
            ' reordering a name here needs the same change there.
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
        ''' パッケージデータ名称を取得する
        ''' </summary>
        ''' <returns>パッケージデータ</returns>
        Public Shared Function GetPackageHeader() As String
            Dim result As New StringBuilder
            ' 改行は含まない
            For index As Integer = 0 To m_PackageDataName.Count - 2
                result.Append(m_PackageDataName(index) + vbTab)
            Next index
            result.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return result.ToString()
        End Function

        ''' <summary>
        ''' パッケージデータレコードを取得する
        ''' </summary>
        ''' <param name="IsAppend">追加分レコードかどうか</param>
        ''' <returns>パッケージデータレコード情報</returns>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' Emits 29 tab-separated values that match the header columns by position; each value
            ' except the last is followed by a tab, and no newline is added.
            Dim result As New StringBuilder

            ' 改行は含まない
            result.Append(Me.TrackSetting.TrackID & vbTab)
            result.Append(Me.TrackSetting.TrackType & vbTab)
            result.Append(Me.TrackSetting.TrackName & vbTab)
            result.Append(Me.TrackSetting.TrackInfo & vbTab)
            result.Append(Me.TrackSetting.TrackPassword & vbTab)
            result.Append(Me.TrackSetting.TotalPrint.LimitOn & vbTab)
            result.Append(Me.TrackSetting.TotalPrint.Limit & vbTab)
            result.Append(Me.TrackSetting.BoxNumberLimit.LimitOn & vbTab)
            result.Append(Me.TrackSetting.BoxNumberLimit.Limit & vbTab)
            result.Append(Me.TrackSetting.BwPrint.LimitOn & vbTab)
            result.Append(Me.TrackSetting.BwPrint.Print & vbTab)
            result.Append(Me.TrackSetting.BwPrint.Limit & vbTab)
            result.Append(Me.TrackSetting.ColorPrint.LimitOn & vbTab)
            result.Append(Me.TrackSetting.ColorPrint.Print & vbTab)
            result.Append(Me.TrackSetting.ColorPrint.Limit & vbTab)
            result.Append(Me.TrackSetting.ColorSend.Send & vbTab)
            result.Append(Me.TrackSetting.AccountStop & vbTab)

            ' By position, IsAppend fills the CreateConditionAuto column and the password-presence
            ' flag below fills ChangePassFlg.
            result.Append(IsAppend.ToString + vbTab)
            ' The & operator turned a Nothing password into an empty column above, so this flag is
            ' what tells Nothing apart from an empty password.
            If (Me.TrackSetting.TrackPassword Is Nothing) Then
                ' 取込情報ファイルにおいてそれがnothingであるという事実を知りたいので
                result.Append(Boolean.FalseString)
            Else
                result.Append(Boolean.TrueString)
            End If
            result.Append(vbTab)

            result.Append(Me.TrackSetting.FunctionLimit.EnablePrint2 & vbTab)
            result.Append(Me.TrackSetting.FunctionLimit.EnablePrintSend2 & vbTab)
            result.Append(Me.TrackSetting.FunctionLimit.EnableScan2 & vbTab)
            result.Append(Me.TrackSetting.FunctionLimit.EnableCopy2 & vbTab)
            result.Append(Me.TrackSetting.FunctionLimit.EnableFaxSend2 & vbTab)
            result.Append(Me.TrackSetting.CopyCustomPattern.Enable & vbTab)
            ' When the pattern is disabled, only the tab is written, so the column stays in place
            ' with an empty value and later columns keep their positions.
            If (Me.TrackSetting.CopyCustomPattern.IsEnable) Then
                result.Append(Me.TrackSetting.CopyCustomPattern.CustomPattern & vbTab)
            Else
                result.Append(vbTab)
            End If
            result.Append(Me.TrackSetting.ScanCustomPattern.Enable & vbTab)
            If (Me.TrackSetting.ScanCustomPattern.IsEnable) Then
                result.Append(Me.TrackSetting.ScanCustomPattern.CustomPattern & vbTab)
            Else
                result.Append(vbTab)
            End If

            'ボックス操作権限
            If (String.IsNullOrEmpty(Me.TrackSetting.BoxOperation)) OrElse Me.TrackSetting.BoxOperation = "Public" Then
                result.Append("Public")
            Else
                result.Append("Delete")
            End If

            Return result.ToString()
        End Function

#End Region
    End Class
End Namespace
