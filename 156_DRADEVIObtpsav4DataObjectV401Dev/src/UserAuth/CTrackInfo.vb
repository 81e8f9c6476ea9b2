' Holds one track's settings and counters together with an edit-state flag, a counter-clear flag
' and a display flag, and turns a track into tab-separated package file text. IsEntry, IsEdited,
' IsError and IsDeleted each test the edit flag against a fixed set of states, and IsExist
' combines two of them. The counter-clear flag is stored as text so it is serialized, and it is
' read as a Boolean through a non-serialized wrapper. The shared constructor fills the column name
' list once, and GetPackageHeader and GetPackageDataRecord must keep that same column order.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' Track one setting class
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="TrackInfo")> _
    Public Class CTrackInfo

#Region " Member"

        '===== Track setting =====
        Private myTrackSetting As New CTrackSetting
        '=== Track setting end ===

        '===== Track counter =====
        Private myTrackCounter As New CTrackCounter
        '=== Track counter end ===

        '===== EditFlag =====
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = _
                DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        '=== EditFlag end ===

        '===== 検索可能フラグ =====
        ''' <summary>
        ''' 画面表示に対して、データを処理できるようにする場合、setをtrueにする。
        ''' </summary>
        Private myIsDisplay As Boolean = True
        '=== End 検索可能フラグ ====

        '===== Counter clear execute or not =====
        Private myExecuteCounterClear As String = CType(False, String)
        '=== Counter clear execute or not ===

#End Region

#Region " Properties "

#Region " XML Serializer "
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

        ''' <summary>
        ''' Defaults to NotRegistered. For that state IsEntry, IsEdited, IsError, IsDeleted and
        ''' IsExist all return False.
        ''' </summary>
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' This text is the serialized form of the counter-clear flag, and its default is the text
        ''' CType(False, String) produces. If it holds text that is neither a Boolean word nor a
        ''' number, the IsExecuteCounterClear getter throws InvalidCastException.
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property
#End Region

#End Region

        ''' <summary>
        ''' 構造体のコピーを返す。
        ''' </summary>
        Public Function Copy() As CTrackInfo
            ' The nested setting and counter are duplicated through their own Copy, and the flags
            ' are value types or immutable strings, so the clone is independent. IsDisplayValue is
            ' carried over here even though it is never serialized.
            Dim objClone As New CTrackInfo
            With objClone
                .TrackSetting = Me.TrackSetting.Copy()
                .TrackCounter = Me.TrackCounter.Copy()
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objClone
        End Function

        ''' <summary>
        ''' 指定されたインスタンスの値とこのインスタンスの値が等しいかどうかを返す。
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            ' Only the setting, the counter and the counter-clear text are compared. EditFlag and
            ' IsDisplayValue are ignored, so two tracks in different edit states can still be
            ' equal. The argument must not be Nothing.
            With objInfo
                If Not Me.TrackSetting.Equals(.TrackSetting) Then Return False
                If Not Me.TrackCounter.Equals(.TrackCounter) Then Return False
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then Return False
                Return True
            End With
        End Function

        ''' <summary>
        ''' 初期値を設定する。
        ''' </summary>
        Public Sub SetDefault()
            ' Calls SetDefault on the existing nested objects instead of creating new ones, so
            ' references already handed out through TrackSetting and TrackCounter stay attached to
            ' this track.
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()

            myEditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CType(False, String)

            myIsDisplay = True

        End Sub

        ''' <summary>
        ''' データが実体を持っているかどうかを返す。
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' Registered counts as having data even though it is not an edit. NotRegistered and
            ' the two error states return False.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Appended, _
                     Device.Common.CEnumDefine.EEditFlag.Modified, _
                     Device.Common.CEnumDefine.EEditFlag.Registered, _
                     Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 追加もしくは編集中のデータであるかを返す。
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Uses the same set as IsEntry except Registered. A saved, unchanged track is not
            ' edited, but a pending deletion is.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Appended, _
                     Device.Common.CEnumDefine.EEditFlag.Modified, _
                     Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラーが発生しているデータであるか返す。
        ''' </summary>
        Public Function IsError() As Boolean
            ' The error states are not in IsEntry's set, which is why IsExist checks both.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                     Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 削除中のデータであるか返す。
        ''' </summary>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 処理対象かどうか返す。
        ''' </summary>
        Public Function IsExist() As Boolean
            Dim bolRet As Boolean
            ' Or evaluates both calls. For example, OnError gives False Or True = True, while
            ' NotRegistered gives False Or False = False.
            bolRet = IsEntry() Or IsError()
            Return bolRet
        End Function

#Region " Property must not serialized "

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only the string ExecuteCounterClear
        ''' is written. Both accessors use the same field, so setting True stores the text "True".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                Return CType(Me.myExecuteCounterClear, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myExecuteCounterClear = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' This value is ignored by XML serialization and no serialized property mirrors it, so a
        ''' deserialized track starts with the initializer value True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return Me.myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property

#End Region

#Region " Utility method for package data file "
        ''' <summary>
        ''' Holds the column names in package file order. Position i names the i-th value written by
        ''' GetPackageDataRecord. The names need not match the property names: TrackNo heads the
        ''' TrackID column.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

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
        End Sub

        Public Shared Function GetPackageHeader() As String
            Dim sBuilder As New System.Text.StringBuilder
            Dim i As Integer
            ' Appends the first Count - 1 names, each followed by a tab, then the last name alone.
            ' With 16 names this gives 15 tabs and no trailing separator. This relies on the list
            ' never being empty.
            For i = 0 To m_PackageDataName.Count - 2
                sBuilder.Append(m_PackageDataName(i) + vbTab)
            Next
            sBuilder.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sBuilder.ToString()
        End Function

        ''' <summary>
        ''' Writes one record in header order, its 16 values separated by tabs. Adding
        ''' a field requires a matching name in the shared constructor at the same position.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            ' Values are appended as they are, with no quoting or escaping. The record keeps
            ' exactly 15 tabs only while no value contains a tab.
            Dim sBuilder As New System.Text.StringBuilder
            With myTrackSetting
                sBuilder.Append(.TrackID + vbTab)
                sBuilder.Append(.TrackType + vbTab)
                sBuilder.Append(.TrackName + vbTab)
                sBuilder.Append(.TrackInfo + vbTab)
                sBuilder.Append(.TrackPassword + vbTab)
                sBuilder.Append(.TotalPrint.LimitOn + vbTab)
                sBuilder.Append(.TotalPrint.Limit + vbTab)
                sBuilder.Append(.BoxNumberLimit.LimitOn + vbTab)
                sBuilder.Append(.BoxNumberLimit.Limit + vbTab)
                sBuilder.Append(.BwPrint.LimitOn + vbTab)
                sBuilder.Append(.BwPrint.Print + vbTab)
                sBuilder.Append(.BwPrint.Limit + vbTab)
                sBuilder.Append(.ColorPrint.LimitOn + vbTab)
                sBuilder.Append(.ColorPrint.Print + vbTab)
                sBuilder.Append(.ColorPrint.Limit + vbTab)
                ' The last column gets no trailing tab, matching the header.
                sBuilder.Append(.ColorSend.Send)
            End With
            Return sBuilder.ToString()
        End Function

#End Region

    End Class

End Namespace
