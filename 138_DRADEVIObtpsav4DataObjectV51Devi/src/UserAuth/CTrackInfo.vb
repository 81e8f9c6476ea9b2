' A serializable account track: its settings, its counters, an edit-state flag, a counter-clear
' request and a display flag. The edit flag drives the IsEntry/IsEdited/IsError/IsDeleted queries
' that collections use to decide what to register or report. Copy produces a deep copy, and
' SetDefault resets the object in place. For export, a shared constructor builds the tab-separated
' column names once, and GetPackageDataRecord writes one row whose fields must stay in the same
' order as that header.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter

Namespace UserAuth

    ''' <summary>
    '''   Security認証のLocalAccount/NetworkAccountで使用する共通オブジェクト
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="TrackInfo")> _
     Public Class CTrackInfo

        ''' <summary>
        '''  Track設定
        ''' </summary>
        Private myTrackSetting As CTrackSetting = New CTrackSetting
        ''' <summary>
        ''' Replacing this object breaks any link to the old instance. SetDefault, by contrast,
        ''' resets the current instance, so outside references still see the reset.
        ''' </summary>
        Public Property TrackSetting() As CTrackSetting
            Get
                Return (myTrackSetting)
            End Get
            Set(ByVal Value As CTrackSetting)
                myTrackSetting = Value
            End Set
        End Property

        ''' <summary>
        '''  Trackカウンタ
        ''' </summary>
        Private myTrackCounter As CTrackCounter = New CTrackCounter
        Public Property TrackCounter() As CTrackCounter
            Get
                Return (myTrackCounter)
            End Get
            Set(ByVal Value As CTrackCounter)
                myTrackCounter = Value
            End Set
        End Property

        ''' <summary>
        '''   編集状態 
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        '''   カウンタクリア実行
        ''' </summary>
        Private myExecuteCounterClear As String = CStr(False)
        ''' <summary>
        ''' Stored as a string ("True"/"False") so XML serialization writes it as text.
        ''' IsExecuteCounterClear is the Boolean view over the same field.
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return (myExecuteCounterClear)
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool converts the stored text. A value that is not a Boolean string, such as
                ' "yes", throws InvalidCastException here.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                myExecuteCounterClear = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of serialized output, so after deserialization it holds
        ''' its initial value of True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property

        ''' <summary>
        '''   画面上で項目と項目の間の特殊文字のをSkipするためFlag 
        ''' </summary>
        Private myIsDisplay As Boolean = True

        Public Sub New()

        End Sub

        ''' <summary>
        ''' 複写する
        ''' </summary>
        Public Function Copy() As CTrackInfo

            Dim objInfo As New CTrackInfo

            With objInfo
                ' Settings and counters are deep-copied through their own Copy. The flags are
                ' value types or immutable strings, so plain assignment is enough.
                .TrackSetting = Me.TrackSetting.Copy()
                .TrackCounter = Me.TrackCounter.Copy()
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        '''  一致確認
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTrackInfo) As Boolean

            With objInfo

                ' Only settings, counters and ExecuteCounterClear are compared. Two tracks that
                ' differ only in EditFlag or IsDisplayValue count as equal.
                If (Not Me.TrackSetting.Equals(.TrackSetting)) Then Return (False)
                If (Not Me.TrackCounter.Equals(.TrackCounter)) Then Return (False)
                If (Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear)) Then Return (False)

                Return True
            End With
        End Function

        ''' <summary>
        '''  デフォルト値のセット
        ''' </summary>
        Public Sub SetDefault()
            ' Children are reset through SetDefault rather than replaced with new instances, so
            ' objects handed out earlier are reset too.
            Me.myTrackSetting.SetDefault()
            Me.myTrackCounter.SetDefault()
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            Me.myExecuteCounterClear = CStr(False)

            Me.myIsDisplay = True
        End Sub

#Region " Useful Function "

        Public Function IsEntry() As Boolean
            ' Registered tracks count as entries but, unlike IsEdited, not as edits. NotRegistered
            ' (the default) and any flag not listed return False.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                ' Both error flags count, so a duplicate error is treated the same as any other
                ' error by IsExist and by the collection's IsError.
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' True for any entry state or either error state. Only NotRegistered and unlisted
            ' flags give False. Or evaluates both calls, which only read the flag.
            Return (IsEntry() Or IsError())
        End Function
#End Region

#Region "CSV Export"
        ''' <summary>
        ''' Export File Header Creation
        ''' </summary>
        Private Shared m_PackageDataName As New Specialized.StringCollection

        ''' <summary>
        ''' Runs once before the class's shared members are first used, so the header list is always
        ''' filled, with 29 names, before GetPackageHeader reads it. The order of these Adds is the
        ''' column order, and it must match the field order in GetPackageDataRecord.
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
            '''-------------------- V4.0.0 UG/IT対応 start --------------------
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
            '''-------------------- V4.0.0 UG/IT対応 end --------------------
        End Sub

        Public Shared Function GetPackageHeader() As String
            Dim index As Integer = 0

            Dim strBuilder As New System.Text.StringBuilder
            ' Every name except the last is followed by a tab, and the last is added bare, so the
            ' header has no trailing tab. For example, names A, B, C give "A<tab>B<tab>C".
            For index = 0 To m_PackageDataName.Count - 2
                strBuilder.Append(m_PackageDataName(index) + vbTab)
            Next
            strBuilder.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return (strBuilder.ToString)
        End Function

        ''' <summary>
        ''' Builds one tab-separated row with 29 fields, in the same order as GetPackageHeader. Each
        ''' field except the final BoxOperation ends with a tab.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            Dim strBuilder As New System.Text.StringBuilder

            strBuilder.Append(Me.TrackSetting.TrackID + vbTab)
            strBuilder.Append(Me.TrackSetting.TrackType + vbTab)
            strBuilder.Append(Me.TrackSetting.TrackName + vbTab)
            strBuilder.Append(Me.TrackSetting.TrackInfo + vbTab)
            strBuilder.Append(Me.TrackSetting.TrackPassword + vbTab)

            strBuilder.Append(Me.TrackSetting.TotalPrint.LimitOn + vbTab)
            strBuilder.Append(Me.TrackSetting.TotalPrint.Limit + vbTab)

            strBuilder.Append(Me.TrackSetting.BoxNumberLimit.LimitOn + vbTab)
            strBuilder.Append(Me.TrackSetting.BoxNumberLimit.Limit + vbTab)

            strBuilder.Append(Me.TrackSetting.BwPrint.LimitOn + vbTab)
            strBuilder.Append(Me.TrackSetting.BwPrint.Print + vbTab)
            strBuilder.Append(Me.TrackSetting.BwPrint.Limit + vbTab)

            strBuilder.Append(Me.TrackSetting.ColorPrint.LimitOn + vbTab)
            strBuilder.Append(Me.TrackSetting.ColorPrint.Print + vbTab)
            strBuilder.Append(Me.TrackSetting.ColorPrint.Limit + vbTab)

            strBuilder.Append(Me.TrackSetting.ColorSend.Send + vbTab)
            strBuilder.Append(Me.TrackSetting.AccountStop + vbTab)

            ' Fills the CreateConditionAuto column with the caller's flag as "True" or "False".
            ' The flag comes from the caller, not from the track.
            strBuilder.Append(IsAppend.ToString() + vbTab)

            ' Fills the ChangePassFlg column: "True" whenever a password object is present, even
            ' an empty string, and "False" only when it is Nothing.
            If Me.TrackSetting.TrackPassword Is Nothing Then
                strBuilder.Append(Boolean.FalseString)
            Else
                strBuilder.Append(Boolean.TrueString)
            End If
            strBuilder.Append(vbTab)

            '''-------------------- V4.0.0 UG/IT対応 start --------------------
            strBuilder.Append(Me.TrackSetting.FunctionLimit.EnablePrint2 + vbTab)
            strBuilder.Append(Me.TrackSetting.FunctionLimit.EnablePrintSend2 + vbTab)
            strBuilder.Append(Me.TrackSetting.FunctionLimit.EnableScan2 + vbTab)
            strBuilder.Append(Me.TrackSetting.FunctionLimit.EnableCopy2 + vbTab)
            strBuilder.Append(Me.TrackSetting.FunctionLimit.EnableFaxSend2 + vbTab)

            strBuilder.Append(Me.TrackSetting.CopyCustomPattern.Enable + vbTab)
            ' When the pattern is disabled, Nothing + vbTab produces just a tab, so the column is
            ' left empty but present, which keeps later columns aligned.
            If Me.TrackSetting.CopyCustomPattern.IsEnable Then
                strBuilder.Append(Me.TrackSetting.CopyCustomPattern.CustomPattern + vbTab)
            Else
                strBuilder.Append(Nothing + vbTab)
            End If

            strBuilder.Append(Me.TrackSetting.ScanCustomPattern.Enable + vbTab)
            If Me.TrackSetting.ScanCustomPattern.IsEnable Then
                strBuilder.Append(Me.TrackSetting.ScanCustomPattern.CustomPattern + vbTab)
            Else
                strBuilder.Append(Nothing + vbTab)
            End If
            '''-------------------- V4.0.0 UG/IT対応 end --------------------
            '''-------------------- V4.1.0 IM1103_InfraTool対応 start --------------------
            If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse Me.TrackSetting.BoxOperation = "Public" Then
                strBuilder.Append("Public")
            Else
                strBuilder.Append("Delete")
            End If
            '''-------------------- V4.1.0 IM1103_InfraTool対応 end --------------------

            Return strBuilder.ToString
        End Function
#End Region

    End Class

End Namespace
