' Pairs a track's settings and counters with its editing state and turns the track into one
' tab-separated row for package import. EditFlag drives the IsEntry, IsEdited, IsError, IsDeleted
' and IsExist predicates. The counter-clear flag is stored as a string for XML and exposed as a
' Boolean through IsExecuteCounterClear. A shared list of 29 column names, filled once by the
' shared constructor, forms the header returned by GetPackageHeader, and GetPackageDataRecord must
' emit its values in exactly that column order. SetDefault resets the nested objects in place
' instead of replacing them.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports System.Xml.Serialization
Namespace UserAuth
    ''' <summary>
    ''' Unlike the other types in these files, this one sets TypeName instead of a Namespace, so
    ''' XmlSerializer names the type TrackInfo.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="TrackInfo")> _
    Public Class CTrackInfo
#Region "[定義]"
        Private myTrackSetting As New CTrackSetting
        Private myTrackCounter As New CTrackCounter
        ''' <summary>
        ''' New tracks start as NotRegistered, which every predicate below treats as neither an
        ''' entry, an edit, an error nor a deletion.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Kept as text, initially CStr(False) = "False", so the serialized value is a string;
        ''' IsExecuteCounterClear converts it back with CBool.
        ''' </summary>
        Private myExecuteCounterClear As String = CStr(False)
        ''' <summary>
        ''' Its only property, IsDisplayValue, is marked XmlIgnore, so after an XML round trip the
        ''' value reverts to True; Copy does carry it.
        ''' </summary>
        Private myIsDisplay As Boolean = True

        ''' <summary>
        ''' Packageヘッダー作成用カラム名
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection
#End Region

#Region "[プロパティ]"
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

        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Set the Flag if Executing Counter Clear.
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                myExecuteCounterClear = value
            End Set
        End Property
#End Region

#Region "[メソッド]"
        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        Public Function Copy() As CTrackInfo
            ' Settings and counters are duplicated through their own Copy; the flags are value
            ' types or immutable strings and are assigned directly.
            Dim objInfo As New CTrackInfo
            With objInfo
                .TrackSetting = Me.TrackSetting.Copy
                .TrackCounter = Me.TrackCounter.Copy
                ' EditFlag is copied but takes no part in Equals, which compares only
                ' TrackSetting, TrackCounter and ExecuteCounterClear, so a copy still compares
                ' equal after its flag changes.
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                ' Copied even though XML serialization skips it, so in-memory copies keep the
                ' display state.
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' インスタンスが等しいか判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            'チェック開始
            With objInfo
                '■TrackSetting 
                If Me.TrackSetting.Equals(.TrackSetting) = False Then Return False
                '■TrackCounter 
                If Me.TrackCounter.Equals(.TrackCounter) = False Then Return False
                '■ExecuteCounterClear 
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False
            End With
            '終点
            Return True
        End Function

        ''' <summary>
        ''' デフォルト状態のインスタンスにする
        ''' </summary>
        Public Sub SetDefault()
            ' Resets the existing TrackSetting and TrackCounter objects in place, so any caller
            ' holding references to them sees the defaults too.
            Me.myTrackSetting.SetDefault()
            Me.myTrackCounter.SetDefault()
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
            myIsDisplay = True
        End Sub
        ''' <summary>
        ''' インスタンスの状態(Entry状態ならtrue)を返す
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                ' Registered counts as an entry but not as an edit; any other flag, including
                ' NotRegistered and the error flags, falls to Case Else.
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' インスタンスの状態(Modified状態ならtrue)を返す
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                ' Same set as IsEntry minus Registered, so a Registered track is an entry but not
                ' edited.
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' インスタンスの状態(Error状態ならtrue)を返す
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                ' Both OnError and OnErrorDuplicate count as errors; neither counts as an entry.
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' インスタンスの状態(Delete状態ならtrue)を返す
        ''' </summary>
        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                ' Deleted is also reported by IsEntry and IsEdited, so a deleted track still
                ' counts as existing.
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' インスタンスの状態(Exist状態ならtrue)を返す
        ''' </summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both predicates without short-circuiting; with the flag sets above the
            ' result is True for Modified, Appended, Deleted, Registered, OnError and
            ' OnErrorDuplicate.
            Return (Me.IsEntry Or Me.IsError)
        End Function

#End Region

#Region "[プロパティ]"
        ''' <summary>
        ''' Get the Flag if Executing Counter Clear.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and numeric strings such as
                ' "0"; other text assigned through ExecuteCounterClear makes this getter throw
                ' InvalidCastException.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) gives "True", which keeps the stored text in the form the getter
                ' parses back.
                myExecuteCounterClear = CStr(value)
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Runs once, before the type is first used; the 29 names added here must stay aligned
        ''' one-to-one with the values GetPackageDataRecord appends.
        ''' </summary>
        Shared Sub New()
            With m_PackageDataName
                .Add("TrackNo")
                .Add("TrackType")
                .Add("TrackName")
                .Add("TrackInfo")
                .Add("TrackPassword")
                .Add("TotalPrintLimitOn")
                .Add("TotalPrintLimit")
                .Add("BoxNumberLimitOn")
                .Add("BoxNumberLimit")
                .Add("BwPrintLimitOn")
                .Add("BwPrintPrint")
                .Add("BwPrintLimit")
                .Add("ColorPrintLimitOn")
                .Add("ColorPrintPrint")
                .Add("ColorPrintLimit")
                .Add("ColorSend")
                .Add("AccountStop")
                ' These two columns are not TrackSetting fields: CreateConditionAuto receives the
                ' IsAppend argument and ChangePassFlg receives whether a password is set.
                .Add("CreateConditionAuto")
                .Add("ChangePassFlg")
                .Add("FunctionLimitPrint")
                .Add("FunctionLimitPrintSend")
                .Add("FunctionLimitScan")
                .Add("FunctionLimitCopy")
                .Add("FunctionLimitFaxSend")
                .Add("CopyCustomPatternEnable")
                .Add("CopyCustomPatternCustomPattern")
                .Add("ScanCustomPatternEnable")
                .Add("ScanCustomPatternCustomPattern")
                .Add("BoxOperation")
            End With
        End Sub

        ''' <summary>
        ''' Import用のヘッダー文字列を取得する
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim sb As New System.Text.StringBuilder
            ' Appends every name but the last with a trailing tab, then the last alone, so the
            ' header has no trailing separator; 29 names give 28 tabs. The list is filled by the
            ' shared constructor, so Count - 1 is a valid index.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) & vbTab)
            Next
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function

        ''' <summary>
        ''' トラック情報をPackage用文字列に変換する
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            Dim sb As New System.Text.StringBuilder
            'Bの場合もある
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
            ' Boolean.ToString gives "True" or "False"; the value is "False" when the caller omits
            ' IsAppend.
            sb.Append(IsAppend.ToString & vbTab)
            'パスワードがあるかないか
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
            ' When the pattern is disabled the Enable value is still written but the pattern
            ' column is left empty, which keeps the row at 29 columns.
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
            ' Nothing, "" and "Public" all map to Public; any other value, e.g. "Private", is
            ' written as Delete.
            If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse Me.TrackSetting.BoxOperation = "Public" Then
                sb.Append("Public")
            Else
                sb.Append("Delete")
            End If
            ' The last column has no trailing tab, matching the header layout.
            Return sb.ToString
        End Function

    End Class
End Namespace
