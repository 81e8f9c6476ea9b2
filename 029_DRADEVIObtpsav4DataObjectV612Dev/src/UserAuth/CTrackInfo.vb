' Models one track record: its settings and counters, an edit-state flag, a counter-clear request
' held as text, and a display flag kept only in memory. The edit flag drives the IsEntry,
' IsEdited, IsError, IsDeleted and IsExist predicates, which report whether a record is
' registered, changed or in error. The type also renders a tab-separated export. The shared column
' list built once in the static constructor gives the header line, and GetPackageDataRecord writes
' the matching 29 values in the same order, so the two must be changed together.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter

Namespace UserAuth
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="TrackInfo")> _
Public Class CTrackInfo
    Private myTrackSetting As CTrackSetting
    Private myTrackCounter As CTrackCounter
    Private myEditFlag As Device.Common.CEnumDefine.EEditFlag
    Private myExecuteCounterClear As String
    ''' <summary>
    ''' Initialized here rather than in New, so it is True for every new instance, including ones
    ''' the XML serializer creates. Because IsDisplayValue is XmlIgnore and the field is private,
    ''' the value is never written out and reads back as True.
    ''' </summary>
    Private myIsDisplay As Boolean = True
    ''' <summary>
    ''' Shared by all instances and filled once by Shared Sub New before the type is first used.
    ''' </summary>
    Private Shared m_PackageDataName As Specialized.StringCollection

    Public Property TrackSetting() As CTrackSetting
        Get
            Return Me.myTrackSetting
        End Get
        Set(ByVal value As CTrackSetting)
            Me.myTrackSetting = value
        End Set
    End Property

    Public Property TrackCounter() As CTrackCounter
        Get
            Return Me.myTrackCounter
        End Get
        Set(ByVal value As CTrackCounter)
            Me.myTrackCounter = value
        End Set
    End Property

    Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
        Get
            Return Me.myEditFlag
        End Get
        Set(ByVal value As Device.Common.CEnumDefine.EEditFlag)
            Me.myEditFlag = value
        End Set
    End Property


    Public Property ExecuteCounterClear() As String
        Get
            Return Me.myExecuteCounterClear
        End Get
        Set(ByVal value As String)
            Me.myExecuteCounterClear = value
        End Set
    End Property

    Public Sub New()
        Me.myTrackSetting = New CTrackSetting()
        Me.myTrackCounter = New CTrackCounter()
        Me.myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
        ' CType(False, String) stores the text "False", which IsExecuteCounterClear converts back
        ' to a Boolean.
        Me.myExecuteCounterClear = CType(False, String)
    End Sub

    ''' <summary>
    ''' Carries over every member, including the display flag. Settings and counters are replaced by
    ''' their own Copy results rather than shared.
    ''' </summary>
    Public Function Copy() As CTrackInfo
        Dim retVal As New CTrackInfo()
        With retVal
            .TrackSetting = Me.TrackSetting.Copy()
            .TrackCounter = Me.TrackCounter.Copy()
            .EditFlag = Me.EditFlag
            .ExecuteCounterClear = Me.ExecuteCounterClear
            .IsDisplayValue = Me.IsDisplayValue
        End With
        Return retVal
    End Function
    ''' <summary>
    ''' Only settings, counters and the counter-clear text are compared; EditFlag and IsDisplayValue
    ''' are ignored. A Registered record and a Modified record holding the same data therefore
    ''' compare equal. objInfo must not be Nothing, since its members are read directly.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
        With objInfo
            If Not Me.TrackSetting.Equals(.TrackSetting) Then
                Return False
            End If
            If Not Me.TrackCounter.Equals(.TrackCounter) Then
                Return False
            End If
            If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Resets in place: the existing TrackSetting and TrackCounter objects are reset through their
    ''' own SetDefault instead of being replaced, so references to them held elsewhere see the
    ''' defaults. The remaining members return to the constructor's values, and the display flag
    ''' returns to True.
    ''' </summary>
    Public Sub SetDefault()
        Me.myTrackSetting.SetDefault()
        Me.myTrackCounter.SetDefault()
        Me.myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Me.myExecuteCounterClear = CType(False, String)
        Me.myIsDisplay = True
    End Sub

    ''' <summary>
    ''' True for Modified, Appended, Deleted and Registered; NotRegistered, both error states and
    ''' any other flag give False.
    ''' </summary>
    Public Function IsEntry() As Boolean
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
    ''' Uses the same set as IsEntry without Registered, so a record that is only registered does
    ''' not count as edited.
    ''' </summary>
    Public Function IsEdited() As Boolean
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
    ''' OnError and OnErrorDuplicate are the only flags treated as errors.
    ''' </summary>
    Public Function IsError() As Boolean
        Select Case Me.myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.OnError
                Return True
            Case Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsDeleted() As Boolean
        Select Case Me.myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    '---------------------------------------------------------------------------------
    ' IsExist()
    '
    '無ければ登録、有れば更新、両方ともしない場合は「None」。
    '
    '|     | Modified|Registered|Appended|Deleted|OnError|
    '|-----|---------|----------|--------|-------|-------|
    '|  Up |  ○     |   ○     | 　　　 |  　　  |   ○   |
    '| Ins |  　　　 |          |　　○   |  　　  |　　　 |
    '| Del |  　　　 |          | 　　　 |  　　○ |　　　 |
    '| Non |  　　　 |          | 　　　 |  　　  |   　　 | 
    '---------------------------------------------------------------------------------
    Public Function IsExist() As Boolean
        ' Or evaluates both predicates, so the result is True for every flag in either set. For
        ' example, OnErrorDuplicate gives True through IsError, while NotRegistered is in neither
        ' set and gives False.
        Return (Me.IsEntry() Or Me.IsError())
    End Function

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsExecuteCounterClear() As Boolean
        Get
            ' XmlIgnore keeps this Boolean view out of the XML, so only ExecuteCounterClear
            ' carries the value. The conversion follows VB rules: "True" or "False" in any letter
            ' case, or numeric text where 0 means False, converts, and other text raises
            ' InvalidCastException.
            Return CType(Me.myExecuteCounterClear, Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me.myExecuteCounterClear = CType(value, String)
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDisplayValue() As Boolean
        Get
            Return Me.myIsDisplay
        End Get
        Set(value As Boolean)
            Me.myIsDisplay = value
        End Set
    End Property

    ''' <summary>
    ''' Runs once before the type is first used and adds 29 names in export order. TrackNo heads the
    ''' TrackID column, CreateConditionAuto receives the IsAppend argument, and ChangePassFlg
    ''' receives the password-present flag.
    ''' </summary>
    Shared Sub New()
        m_PackageDataName = New Specialized.StringCollection()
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
    ''' Joins the names with tabs and no trailing tab: every name but the last is followed by a tab,
    ''' e.g. names A, B, C give "A&lt;tab&gt;B&lt;tab&gt;C". Needs at least one name, which the
    ''' shared constructor guarantees.
    ''' </summary>
    Public Shared Function GetPackageHeader() As String
        Dim buff As New Text.StringBuilder()
        For i As Integer = 0 To m_PackageDataName.Count - 2
            buff.Append(m_PackageDataName(i) + vbTab)
        Next
        buff.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        Return buff.ToString()
    End Function

    ''' <summary>
    ''' Emits one tab-separated line whose 29 fields line up with GetPackageHeader, the last one
    ''' without a trailing tab. IsAppend is written as "True" or "False" in the CreateConditionAuto
    ''' column.
    ''' </summary>
    Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
        Dim buff As New Text.StringBuilder()
        buff.Append(Me.TrackSetting.TrackID + vbTab)
        buff.Append(Me.TrackSetting.TrackType + vbTab)
        buff.Append(Me.TrackSetting.TrackName + vbTab)
        buff.Append(Me.TrackSetting.TrackInfo + vbTab)
        buff.Append(Me.TrackSetting.TrackPassword + vbTab)
        buff.Append(Me.TrackSetting.TotalPrint.LimitOn + vbTab)
        buff.Append(Me.TrackSetting.TotalPrint.Limit + vbTab)
        buff.Append(Me.TrackSetting.BoxNumberLimit.LimitOn + vbTab)
        buff.Append(Me.TrackSetting.BoxNumberLimit.Limit + vbTab)
        buff.Append(Me.TrackSetting.BwPrint.LimitOn + vbTab)
        buff.Append(Me.TrackSetting.BwPrint.Print + vbTab)
        buff.Append(Me.TrackSetting.BwPrint.Limit + vbTab)
        buff.Append(Me.TrackSetting.ColorPrint.LimitOn + vbTab)
        buff.Append(Me.TrackSetting.ColorPrint.Print + vbTab)
        buff.Append(Me.TrackSetting.ColorPrint.Limit + vbTab)
        buff.Append(Me.TrackSetting.ColorSend.Send + vbTab)
        buff.Append(Me.TrackSetting.AccountStop + vbTab)
        buff.Append(IsAppend.ToString + vbTab)
        ' ChangePassFlg is True whenever a password value exists, even an empty one; only Nothing
        ' gives False.
        If Me.TrackSetting.TrackPassword Is Nothing Then
            buff.Append(Boolean.FalseString)
        Else
            buff.Append(Boolean.TrueString)
        End If
        buff.Append(vbTab)
        buff.Append(Me.TrackSetting.FunctionLimit.EnablePrint2 + vbTab)
        buff.Append(Me.TrackSetting.FunctionLimit.EnablePrintSend2 + vbTab)
        buff.Append(Me.TrackSetting.FunctionLimit.EnableScan2 + vbTab)
        buff.Append(Me.TrackSetting.FunctionLimit.EnableCopy2 + vbTab)
        buff.Append(Me.TrackSetting.FunctionLimit.EnableFaxSend2 + vbTab)
        buff.Append(Me.TrackSetting.CopyCustomPattern.Enable + vbTab)
        ' When the pattern is disabled, an empty field is written, which keeps the column count at
        ' 29 so later columns stay aligned. The scan pattern below works the same way.
        If Me.TrackSetting.CopyCustomPattern.IsEnable Then
            buff.Append(Me.TrackSetting.CopyCustomPattern.CustomPattern + vbTab)
        Else
            buff.Append(vbTab)
        End If
        buff.Append(Me.TrackSetting.ScanCustomPattern.Enable + vbTab)
        If Me.TrackSetting.ScanCustomPattern.IsEnable Then
            buff.Append(Me.TrackSetting.ScanCustomPattern.CustomPattern + vbTab)
        Else
            buff.Append(vbTab)
        End If
        ' Only two values come out of this step: Nothing, an empty string or "Public" gives
        ' "Public", and any other text gives "Delete".
        If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse Me.TrackSetting.BoxOperation = "Public" Then
            buff.Append("Public")
        Else
            buff.Append("Delete")
        End If
        Return buff.ToString
    End Function
End Class

End Namespace
