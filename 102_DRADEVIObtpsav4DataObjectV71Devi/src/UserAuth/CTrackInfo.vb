' Represents one track: its settings and counters, an edit-state flag, a counter-clear flag kept
' as text for XML, and a display flag that is not serialized. The Is* predicates classify the
' track from the edit-state flag alone, and the collection class builds its whole-set checks on
' them. Copy and SetDefault handle all five pieces of state, while Equals compares only the
' settings, the counters and the counter-clear text. GetPackageHeader and GetPackageDataRecord
' together produce a tab-separated table of 29 columns whose order must match.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports System.Xml.Serialization

Namespace UserAuth

    '*************************************************************************
    '* トラック情報項目
    '*************************************************************************
    <XmlType(TypeName:="TrackInfo")>
    Public Class CTrackInfo
        Inherits Object

#Region "●プロパティ"
        ''' <summary>
        ''' Both sub-objects are created up front, so the properties, Copy and SetDefault can call
        ''' into them without a Nothing check.
        ''' </summary>
        Private myTrackSetting As Parameter.CTrackSetting = New Parameter.CTrackSetting ()
        Private myTrackCounter As Parameter.CTrackCounter = New Parameter.CTrackCounter ()

        ''' <summary>
        ''' A new track starts as NotRegistered, which none of IsEntry, IsEdited, IsError or
        ''' IsDeleted accepts.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' Held as text, "False" by default. ExecuteCounterClear serializes this string as it is,
        ''' while IsExecuteCounterClear reads and writes it as a Boolean.
        ''' </summary>
        Private myExecuteCounterClear As String = False.ToString()
        ''' <summary>
        ''' Reachable only through IsDisplayValue, which is XmlIgnore, so a deserialized track comes
        ''' back with the initializer's True here.
        ''' </summary>
        Private myIsDisplay As Boolean = True

#Region "トラック設定情報"
        ''' <summary>
        ''' トラック設定情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackSetting As Parameter.CTrackSetting
            Get
                Return myTrackSetting
            End Get
            Set(ByVal value As Parameter.CTrackSetting)
                myTrackSetting = value
            End Set
        End Property
#End Region

#Region "トラックカウンタ情報"
        ''' <summary>
        ''' トラックカウンタ情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackCounter As Parameter.CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal value As Parameter.CTrackCounter)
                myTrackCounter = value
            End Set
        End Property
#End Region

#Region "非登録/登録/変更/削除のフラグ情報"
        ''' <summary>
        ''' 非登録/登録/変更/削除のフラグ情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property
#End Region

#Region "カウンタのクリアフラグ"
        ''' <summary>
        ''' カウンタのクリアフラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExecuteCounterClear As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                myExecuteCounterClear = value
            End Set
        End Property
#End Region
#End Region

#Region "◇自身(CTrackInfo型)の複製を返す関数(Copy)"
        ''' <summary>
        ''' 自身(CTrackInfo型)の複製を返す関数
        ''' </summary>
        ''' <returns>自身(CTrackInfo型)の複製を返す
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CTrackInfo
            ' All five state fields are carried over, including the edit and display flags that
            ' Equals ignores. The settings and counters are duplicated through their own Copy, so
            ' the copy shares no mutable sub-object.
            Dim toInfo As CTrackInfo = New CTrackInfo()
            toInfo.TrackSetting = Me.TrackSetting.Copy()
            toInfo.TrackCounter = Me.TrackCounter.Copy()
            toInfo.EditFlag = Me.EditFlag
            toInfo.ExecuteCounterClear = Me.ExecuteCounterClear
            toInfo.IsDisplayValue = Me.IsDisplayValue

            Return toInfo
        End Function
#End Region

#Region "◇対象オブジェクト(CTrackInfo型)と自身が等しいかを返す関数(Equals)"
        ''' <summary>
        ''' 対象オブジェクト(CTrackInfo型)と自身が等しいかを返す関数
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト(CTrackInfo型)
        ''' </param>
        ''' <returns>比較オブジェクト(CTrackInfo型)と自身が等しいか否か
        ''' </returns>
        ''' <remarks>
        '''　オブジェクトに定義された全てのプロパティの値が等しい(値がNothing/nullの場合も含む)場合に等しいと判断する
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            ' objInfo must not be Nothing. EditFlag and the display flag are not compared, so a
            ' Modified track equals an unmodified one with the same data. The counter-clear flag
            ' is compared as text, so "True" and "true" differ even though CBool reads both as
            ' True.
            With objInfo
                If Me.TrackSetting.Equals(.TrackSetting) = False Then Return False
                If Me.TrackCounter.Equals(.TrackCounter) = False Then Return False
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False

            End With

            Return True
        End Function
#End Region

#Region "◇デフォルト値をセットする(SetDefault)"
        ''' <summary>
        ''' 自身にデフォルト値をセットする
        ''' </summary>
        ''' <remarks>
        ''' 自身を未設定の状態に初期化する
        ''' </remarks>
        Public Sub SetDefault()
            ' The existing sub-objects are reset in place rather than replaced, so a caller
            ' holding TrackSetting or TrackCounter sees the reset values. The flags return to
            ' their field-initializer values.
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()

            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = False.ToString()
            myIsDisplay = True
        End Sub
#End Region

#Region "◆エントリー情報かを返す関数(IsEntry)"
        ''' <summary>
        ''' エントリー情報か否かを返す関数
        ''' </summary>
        ''' <returns>エントリー情報ならTrue, それ以外はFalse
        ''' </returns>
        ''' <remarks>
        ''' 自身がエントリー情報であれば真を返す
        ''' </remarks>
        Public Function IsEntry() As Boolean

            ' NoChange and Registered (a track as SdkLib V7.1 loads it) count as entries but not as
            ' edited. NotRegistered and the error states are never entries.
            Select Case Me.myEditFlag
                Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Deleted, EEditFlag.NoChange, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select

        End Function
#End Region

#Region "◆編集された情報かを返す関数(IsEdited)"
        ''' <summary>
        ''' 編集された情報か否かを返す関数
        ''' </summary>
        ''' <returns>編集された情報ならTrue, それ以外はFalse
        ''' </returns>
        ''' <remarks>
        ''' 自身が編集された情報であれば真を返す
        ''' </remarks>
        Public Function IsEdited() As Boolean

            Select Case Me.myEditFlag
                ' Deleted counts as an edit, so a track marked for removal still makes the
                ' collection's IsEdited return True.
                Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function
#End Region

#Region "◆エラー情報かを返す関数(IsError)"
        ''' <summary>
        ''' エラー情報か否かを返す関数
        ''' </summary>
        ''' <returns>エラー情報ならTrue, それ以外はFalse
        ''' </returns>
        ''' <remarks>
        ''' 自身がエラー情報であれば真を返す
        ''' </remarks>
        Public Function IsError() As Boolean

            Select Case Me.myEditFlag
                ' These four flags appear in no other predicate, so a track in error is neither an
                ' entry nor edited. Only IsExist picks it up together with the entries.
                Case EEditFlag.ErrorRegist, EEditFlag.ErrorModify, EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function
#End Region

#Region "◆削除された情報かを返す関数(IsDeleted)"
        ''' <summary>
        ''' 削除された情報か否かを返す関数
        ''' </summary>
        ''' <returns>削除された情報ならTrue, それ以外はFalse
        ''' </returns>
        ''' <remarks>
        ''' 自身が削除された情報であれば真を返す
        ''' </remarks>
        Public Function IsDeleted() As Boolean

            Select Case Me.myEditFlag
                ' Only Deleted qualifies. A deleted track is still an entry and an edit, so
                ' finding live tracks needs this extra test.
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function
#End Region

#Region "◆エントリー情報およびエラー情報かを返す関数(IsExist)"
        ''' <summary>
        ''' エントリー情報およびエラー情報か否かを返す関数
        ''' </summary>
        ''' <returns>エントリー情報である場合にはTrue, それ以外の場合にはFalse
        ''' </returns>
        ''' <remarks>
        ''' 自身がエントリー情報(登録、更新、エラーである情報)であれば真を返す
        ''' </remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both predicates, and neither has side effects. Their flag sets do not
            ' overlap, so the result is True for any of the nine flags they list and False for
            ' NotRegistered.
            Return IsEntry() Or IsError()
        End Function
#End Region

#Region "カウンタのクリアフラグ"
        ''' <summary>
        ''' カウンタのクリアフラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsExecuteCounterClear As Boolean
            Get
                ' CBool accepts "True" or "False" or a numeric string, where "0" gives False.
                ' Other text throws InvalidCastException here rather than in the string setter.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", the same form the serialized ExecuteCounterClear
                ' carries.
                myExecuteCounterClear = CStr(value)
            End Set
        End Property
#End Region

#Region "トラック表示フラグ"
        ''' <summary>
        ''' トラック表示フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsDisplayValue As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property
#End Region

#Region "パッケージデータ化サポート"
        ''' <summary>
        ''' Column names for the package table, in output order. Each index must line up with the
        ''' value appended at the same position in GetPackageDataRecord, 29 columns in all.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' A shared constructor runs once, before the first instance is created or any shared
        ''' member is used, so GetPackageHeader sees the filled list.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection()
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
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
            ' Every name except the last is followed by a tab, and the last is appended bare, so
            ' the line has no trailing separator. For names A, B and C the output is A, tab, B,
            ' tab, C.
            For index As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName.Item(index) & vbTab)
            Next
            sb.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return sb.ToString()
        End Function

        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()

            ' Values are joined with &, which turns Nothing into an empty string, so a missing
            ' value still keeps its column. The first column takes TrackID under the header name
            ' TrackNo.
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
            ' The caller's IsAppend flag fills the CreateConditionAuto column as "True" or
            ' "False", with False as the default.
            sb.Append(IsAppend.ToString() & vbTab)

            ' ChangePassFlg shows only whether a password string exists. Nothing gives "False",
            ' while any string, even an empty one, gives "True".
            If Me.TrackSetting.TrackPassword Is Nothing Then
                sb.Append(Boolean.FalseString)
            Else
                sb.Append(Boolean.TrueString)
            End If

            sb.Append(vbTab)

            sb.Append(Me.TrackSetting.FunctionLimit.EnablePrint2 & vbTab)
            sb.Append(Me.TrackSetting.FunctionLimit.EnablePrintSend2 & vbTab)
            sb.Append(Me.TrackSetting.FunctionLimit.EnableScan2 & vbTab)
            sb.Append(Me.TrackSetting.FunctionLimit.EnableCopy2 & vbTab)
            sb.Append(Me.TrackSetting.FunctionLimit.EnableFaxSend2 & vbTab)

            sb.Append(Me.TrackSetting.CopyCustomPattern.Enable & vbTab)

            ' When the pattern is disabled, an empty column is still written with its tab, so the
            ' columns after it stay aligned with the header.
            If Me.TrackSetting.CopyCustomPattern.IsEnable Then
                sb.Append(Me.TrackSetting.CopyCustomPattern.CustomPattern & vbTab)
            Else
                sb.Append(String.Empty & vbTab)
            End If

            sb.Append(Me.TrackSetting.ScanCustomPattern.Enable & vbTab)

            If Me.TrackSetting.ScanCustomPattern.IsEnable Then
                sb.Append(Me.TrackSetting.ScanCustomPattern.CustomPattern & vbTab)
            Else
                sb.Append(String.Empty & vbTab)
            End If

            ' The last column takes no tab. Nothing, an empty string or exactly "Public" writes
            ' "Public", and any other value writes "Delete".
            If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse Me.TrackSetting.BoxOperation = "Public" Then
                sb.Append("Public")
            Else
                sb.Append("Delete")
            End If

            Return sb.ToString()
        End Function

#End Region

    End Class


End Namespace
