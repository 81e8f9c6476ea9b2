' Holds one track record: its settings, its counters, an edit flag, a counter-clear request kept
' as text and a display flag. A shared list of 29 column names and GetPackageDataRecord produce a
' tab-separated header and data line whose columns must stay in the same order, so a column added
' to one needs its value at the same position in the other. The edit-flag predicates classify the
' record's state, and Copy, Equals and SetDefault handle duplication, comparison and reset. The
' constructor creates settings and counters, which the record, copy and compare methods then read
' without a Nothing check.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter

Namespace UserAuth
<System.Xml.Serialization.XmlTypeAttribute("TrackInfo")> _
Public Class CTrackInfo


    Private myTrackSetting As CTrackSetting
    Private myTrackCounter As CTrackCounter
    Private myEditFlag As CEnumDefine.EEditFlag
    ''' <summary>
    ''' Kept as the text True or False; the Boolean view IsExecuteCounterClear converts to and from
    ''' it and is marked XmlIgnore, so only the string property ExecuteCounterClear is serialized.
    ''' </summary>
    Private myExecuteCounterClear As String

    ''' <summary>
    ''' Defaults to True; not serialized because IsDisplayValue is marked XmlIgnore, but Copy
    ''' carries it and SetDefault restores it.
    ''' </summary>
    Private myIsDisplay As Boolean = True

#Region " J[gZbTOCXyeB "
    ''' <summary>
    ''' R[hiÝ·Ú®nj
    ''' </summary>
    ''' <remarks>R[hZbg</remarks>
    '''-----------------------------------------------------------------------
    Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection()


    ''' <summary>
    ''' NpacèÈRLi[wb_vj¼¶ñÆ·B
    ''' </summary>
    '''--------------------------------------------------------------------------
    Shared Sub New()
        ' The shared constructor runs once before the type is first used and fixes the 29 header
        ' names; their order is the column order that GetPackageDataRecord must reproduce value
        ' for value.
        m_PackageDataName.Add("TrackNo")
        m_PackageDataName.Add("TrackType")
        m_PackageDataName.Add("TrackName")
        m_PackageDataName.Add("TrackInfo")
        m_PackageDataName.Add("TrackPassword")
        m_PackageDataName.Add("TotalPrintLimitOn")
        m_PackageDataName.Add("TotalPrintLimit")

        '/++ begin 20230119 RF_NO.0246
        m_PackageDataName.Add("BoxNumberLimitOn")
        m_PackageDataName.Add("BoxNumberLimit")
        '/++ end RF_NO.0246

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
        '/++ begin 20230303 RF_NO.0379
        m_PackageDataName.Add("FunctionLimitPrint")
        m_PackageDataName.Add("FunctionLimitPrintSend")
        m_PackageDataName.Add("FunctionLimitScan")
        m_PackageDataName.Add("FunctionLimitCopy")
        m_PackageDataName.Add("FunctionLimitFaxSend")

        m_PackageDataName.Add("CopyCustomPatternEnable")
        m_PackageDataName.Add("CopyCustomPatternCustomPattern")

        m_PackageDataName.Add("ScanCustomPatternEnable")
        m_PackageDataName.Add("ScanCustomPatternCustomPattern")
        '/++ end 20230303 RF_NO.0379
        m_PackageDataName.Add("BoxOperation")
    End Sub

    ''' <summary>
    ''' NpacèÈRLi[wb_vj¼¶ñÆ·B
    ''' </summary>
    ''' <returns>p±¼¶ñ</returns>
    '''--------------------------------------------------------------------------
    Public Shared Function GetPackageHeader() As String
        ' Joins the names with tabs, appending the last one separately so the line has no trailing
        ' tab: names A, B, C become A, tab, B, tab, C, and the 29 names give 28 tabs.
        Dim result As New System.Text.StringBuilder
        For idx As Integer = 0 To m_PackageDataName.Count - 2
            result.Append(m_PackageDataName(idx) & vbTab)
        Next
        result.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        Return result.ToString
    End Function

    ''' <summary>
    ''' p°f[^è𶬷
    ''' </summary>
    ''' <returns>p°f[^</returns>
    '''--------------------------------------------------------------------------
    Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
        ' Builds one line matching GetPackageHeader column for column, 29 values with 28 tabs and
        ' none after the last; TrackSetting must not be Nothing since With reads its members
        ' directly. IsAppend fills the CreateConditionAuto column and defaults to False.
        Dim sb As New System.Text.StringBuilder
        With Me.TrackSetting
            sb.Append(.TrackID & vbTab)
            sb.Append(.TrackType & vbTab)
            sb.Append(.TrackName & vbTab)
            sb.Append(.TrackInfo & vbTab)
            ' The & operator turns a Nothing password into an empty string, leaving the
            ' TrackPassword column blank.
            sb.Append(.TrackPassword & vbTab)
            sb.Append(.TotalPrint.LimitOn & vbTab)
            sb.Append(.TotalPrint.Limit & vbTab)

            '/++ begin 20230119 RF_NO.0246
            sb.Append(.BoxNumberLimit.LimitOn & vbTab)
            sb.Append(.BoxNumberLimit.Limit & vbTab)
            '/++ end RF_NO.0246
            sb.Append(.BwPrint.LimitOn & vbTab)
            sb.Append(.BwPrint.Print & vbTab)
            sb.Append(.BwPrint.Limit & vbTab)
            sb.Append(.ColorPrint.LimitOn & vbTab)
            sb.Append(.ColorPrint.Print & vbTab)
            sb.Append(.ColorPrint.Limit & vbTab)
            sb.Append(.ColorSend.Send & vbTab)
            sb.Append(.AccountStop & vbTab)
            sb.Append(IsAppend.ToString & vbTab) '/RF0046/ JCS0094 MFPݒɔf
            ' ChangePassFlg column: False only when TrackPassword is Nothing; an empty string
            ' still counts as a password and gives True.
            If .TrackPassword Is Nothing Then
                sb.Append(Boolean.FalseString)
            Else
                sb.Append(Boolean.TrueString)
            End If
            sb.Append(vbTab)
            '/++ begin 20230303 RF_NO.0379
            sb.Append(.FunctionLimit.EnablePrint2 & vbTab)
            sb.Append(.FunctionLimit.EnablePrintSend2 & vbTab)
            sb.Append(.FunctionLimit.EnableScan2 & vbTab)
            sb.Append(.FunctionLimit.EnableCopy2 & vbTab)
            sb.Append(.FunctionLimit.EnableFaxSend2 & vbTab)

            sb.Append(.CopyCustomPattern.Enable & vbTab)
            ' When the pattern is disabled only the tab is written, so the pattern column stays
            ' empty but the column count stays 29; the scan pattern below follows the same rule.
            If .CopyCustomPattern.IsEnable = True Then
                sb.Append(.CopyCustomPattern.CustomPattern & vbTab)
            Else
                sb.Append(vbTab)
            End If

            sb.Append(.ScanCustomPattern.Enable & vbTab)
            If .ScanCustomPattern.IsEnable = True Then
                sb.Append(.ScanCustomPattern.CustomPattern & vbTab)
            Else
                sb.Append(vbTab)
            End If
            '/++ end 20230303 RF_NO.0379
            If String.IsNullOrEmpty(.BoxOperation) OrElse .BoxOperation = "Public" Then
                sb.Append("Public")
            Else
                sb.Append("Delete")
            End If

        End With
        Return sb.ToString
    End Function
#End Region

#Region " v PcgðÇ "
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
#End Region

#Region " {[ZbgÇi[iڊInscribe¾j "
    ''' <summary>
    ''' TpSŹf[^ÂCyµè¤ÂÔiâve¾j
    ''' </summary>
    ''' <remarks>
    ''' RÜ·ÉÍìÖ|D
    ''' </remarks>
    '''-----------------------------------------------------------------------
    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            EditFlag = myEditFlag
        End Get
        Set(ByVal value As CEnumDefine.EEditFlag)
            myEditFlag = value
        End Set
    End Property

    Public Property ExecuteCounterClear() As String
        Get
            Return myExecuteCounterClear
        End Get
        Set(ByVal Value As String)
            myExecuteCounterClear = Value
        End Set
    End Property

#End Region

#Region " R[}eBAÚèKv³ "
    ''' <summary>
    ''' Starts as NotRegistered with no counter clear requested, so IsEntry, IsError and IsExist all
    ''' return False for a new record.
    ''' </summary>
    Public Sub New()
        Me.myTrackSetting = New CTrackSetting
        Me.myTrackCounter = New CTrackCounter
        Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        Me.myExecuteCounterClear = False.ToString
    End Sub

    ''' <summary>
    ''' Settings and counters are copied through their own Copy; the edit flag, the counter-clear
    ''' text and the display flag are copied as values.
    ''' </summary>
    Public Overloads Function Copy() As CTrackInfo
        Dim dest As New CTrackInfo
        With dest
            .TrackSetting = Me.TrackSetting.Copy
            .TrackCounter = Me.TrackCounter.Copy
            .EditFlag = Me.EditFlag
            .ExecuteCounterClear = Me.ExecuteCounterClear
            .IsDisplayValue = Me.IsDisplayValue
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Only settings, counters and the counter-clear text are compared; EditFlag and IsDisplayValue
    ''' are ignored, so a Registered and a Modified record with the same data are equal. objInfo
    ''' must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
        With objInfo
            If Me.TrackSetting.Equals(.TrackSetting) = False Then Return False
            If Me.TrackCounter.Equals(.TrackCounter) = False Then Return False
            If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False
        End With
        Return True
    End Function
    ''' <summary>
    ''' ftHg»ÔÉ·B
    ''' </summary>
    Public Sub SetDefault()
        ' Resets the existing settings and counter objects in place instead of replacing them, so
        ' other references to the same objects see the defaults too.
        myTrackSetting.SetDefault()
        myTrackCounter.SetDefault()
        myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        myExecuteCounterClear = False.ToString
        myIsDisplay = True
    End Sub

#End Region

#Region "CE: TRACK Mv}âEí"
    ''' <summary>
    ''' gbNÜ½disableE[UÌtOðCme¾J
    ''' </summary>
    Public Function IsEntry() As Boolean
        ' True for Modified, Appended, Deleted and Registered; any other flag, such as
        ' NotRegistered, OnError or OnErrorDuplicate, gives False.
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Modified, _
                 CEnumDefine.EEditFlag.Appended, _
                 CEnumDefine.EEditFlag.Deleted, _
                 CEnumDefine.EEditFlag.Registered
                Return True
            Case Else
                Return False
        End Select
    End Function

    '/RF_NO.0247 2023/02/21 ADD BEGIN
    Public Function IsEdited() As Boolean
        ' Like IsEntry without Registered: a Registered record that has not been changed is an
        ' entry but not edited.
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Modified, _
                 CEnumDefine.EEditFlag.Appended, _
                 CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsError() As Boolean
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.OnError, _
                 CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function
    '/RF_NO.0247 2023/02/21 ADD END

    Public Function IsDeleted() As Boolean
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsExist() As Boolean
        ' Covers the four IsEntry flags plus the two error flags, so a Deleted record still exists
        ' and a flag outside these six, such as NotRegistered, gives False; Or evaluates both
        ' calls.
        Return (IsEntry() Or IsError())
    End Function

    <XmlIgnore()> _
    Public Property IsExecuteCounterClear() As Boolean
        Get
            ' CBool reads the stored text, so True and False round-trip through the setter; text
            ' CBool cannot convert throws InvalidCastException.
            Return CBool(myExecuteCounterClear)
        End Get
        Set(ByVal value As Boolean)
            myExecuteCounterClear = CStr(value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsDisplayValue() As Boolean
        Get
            Return myIsDisplay
        End Get
        Set(ByVal value As Boolean)
            myIsDisplay = value
        End Set
    End Property
#End Region

End Class
End Namespace
