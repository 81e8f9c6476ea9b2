' Holds one track's settings, usage counters, edit state, counter-clear request and display flag,
' and turns them into tab-separated rows for export. The edit flag drives the state checks:
' IsEntry, IsEdited, IsError, IsDeleted and IsExist each test it against a fixed group of values.
' Copy and Equals work through the nested setting and counter objects, and Equals skips the edit
' and display flags. The shared column list is filled once when the type is first used, so
' GetPackageHeader always yields 16 columns, lined up by position with the 16 fields of
' GetPackageDataRecord.
Imports System.Text
Namespace UserAuth
<System.Xml.Serialization.XmlType("TrackInfo")> _
Public Class CTrackInfo
    ''' <summary>
    ''' One list shared by all instances, filled only by the shared constructor; its order must
    ''' match the field order in GetPackageDataRecord.
    ''' </summary>
    Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

#Region " Declaration Member valiable "
    Private myTrackSetting As New Parameter.CTrackSetting
    Private myTrackCounter As New Parameter.CTrackCounter
    Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
    ''' <summary>
    ''' Holds a Boolean as text: assigning False stores "False", and IsExecuteCounterClear turns it
    ''' back with CBool.
    ''' </summary>
    Private myExecuteCounterClear As String = False
    ''' <summary>
    ''' Not written to XML, so after deserialization it keeps this default of True.
    ''' </summary>
    Private myIsDisplay As Boolean = True '表示フラグ
#End Region

#Region " Declaration Property "
    ''' <summary>
    ''' TrackSetting
    ''' </summary> 
    Public Property TrackSetting() As Parameter.CTrackSetting
        Get
            Return myTrackSetting
        End Get
        Set(ByVal Value As Parameter.CTrackSetting)
            myTrackSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' TrackCounter
    ''' </summary>
    Public Property TrackCounter() As Parameter.CTrackCounter
        Get
            Return myTrackCounter
        End Get
        Set(ByVal Value As Parameter.CTrackCounter)
            myTrackCounter = Value
        End Set
    End Property

    ''' <summary>
    ''' EditFlag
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
    ''' IsExecuteCounterClear
    ''' </summary> 
    Public Property ExecuteCounterClear() As String
        Get
            ' This string form is what XML serialization writes; IsExecuteCounterClear is the
            ' Boolean view of the same field.
            Return myExecuteCounterClear
        End Get
        Set(ByVal Value As String)
            myExecuteCounterClear = Value
        End Set
    End Property
#End Region

#Region " Constructor "
    Sub New()
    End Sub
#End Region

#Region " Declaration Function "
    ''' <summary>
    ''' 対象ユーザー情報の各種のデータをコピーして返す。
    ''' </summary>
    ''' <returns>複製CTrackInfo</returns> 
    Public Function Copy() As CTrackInfo
        ' Builds a new instance; the nested objects come from their own Copy, and the flags and
        ' counter-clear text are assigned as values.
        Dim objParseKey As New CTrackInfo
        With objParseKey
            .TrackSetting = TrackSetting.Copy
            .TrackCounter = TrackCounter.Copy
            .EditFlag = EditFlag
            .ExecuteCounterClear = ExecuteCounterClear
            .IsDisplayValue = IsDisplayValue
        End With
        Return objParseKey
    End Function

    ''' <summary>
    ''' 対象データとコレクション内データの比較
    ''' </summary>
    ''' <param name="objInfo">対象CTrackInfo</param>
    ''' <returns>True:同じ False:NG</returns>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
        ' Compares settings, counters and counter-clear text in that order and stops at the first
        ' difference; EditFlag and IsDisplayValue are not compared, so a Deleted copy still equals
        ' its Registered original.
        With objInfo
            If TrackSetting.Equals(.TrackSetting) = False Then
                Return False
            ElseIf TrackCounter.Equals(.TrackCounter) = False Then
                Return False
            ElseIf ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' 初期化を行う
    ''' </summary>
    Public Sub SetDefault()
        ' Resets the existing nested objects in place rather than replacing them, so any outside
        ' reference to them also sees the defaults.
        myTrackSetting.SetDefault()
        myTrackCounter.SetDefault()
        myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        myExecuteCounterClear = False
        myIsDisplay = True '表示フラグ
    End Sub

    ''' <summary>
    ''' 登録対象であることを示す
    ''' </summary>
    ''' <returns>True:登録対象</returns>
    Public Function IsEntry() As Boolean
        ' Registered counts as an entry even though it is unedited; NotRegistered, OnError and
        ' OnErrorDuplicate return False.
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.Modified _
            , Common.CEnumDefine.EEditFlag.Appended _
            , Common.CEnumDefine.EEditFlag.Deleted _
            , Common.CEnumDefine.EEditFlag.Registered
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' 編集済みであることを示す
    ''' </summary>
    ''' <returns>True:編集済みトラック情報</returns>
    Public Function IsEdited() As Boolean
        ' Registered is left out here, so only rows changed since loading count as edited.
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.Modified _
            , Common.CEnumDefine.EEditFlag.Appended _
            , Common.CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 登録エラーを示す
    ''' </summary>
    ''' <returns>True:エラーあり</returns>
    Public Function IsError() As Boolean
        ' Both error flags count; any other flag, NotRegistered included, gives False.
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.OnError _
               , Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 削除情報であることを示す
    ''' </summary>
    ''' <returns>True:削除情報あり</returns>
    Public Function IsDeleted() As Boolean
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' データが存在していることを示す
    ''' </summary>
    ''' <returns>True:登録データあり</returns>
    Public Function IsExist() As Boolean
        ' True for every flag except NotRegistered, because the two groups together cover all the
        ' other tested values; Or evaluates both calls.
        Return Me.IsEntry Or Me.IsError
    End Function

    ''' <summary>
    ''' 集計カウンタクリア実行フラグ
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsExecuteCounterClear() As Boolean
        Get
            ' CBool of "True" or "False" gives the Boolean back; other text in the string would
            ' make the conversion fail.
            Return CBool(myExecuteCounterClear)
        End Get
        Set(ByVal Value As Boolean)
            ' The Boolean is stored as its text, for example True becomes "True".
            myExecuteCounterClear = Value
        End Set
    End Property

    ''' <summary>
    ''' 表示フラグ(Nothing:非表示 True:表示)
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

    ''' <summary>
    ''' Runs once, before the type is first used, so the header list is ready for any shared or
    ''' instance call.
    ''' </summary>
    Shared Sub New()
        m_PackageDataName = New System.Collections.Specialized.StringCollection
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

    '''<summary>SV出力ヘッダーデータ取得処理
    '''</summary>
    Public Shared Function GetPackageHeader() As String
        ' Joins the 16 names with tabs and leaves no tab at the end: names 0 to 14 each get a
        ' trailing tab, and name 15 is appended bare, giving 15 tabs in all.
        Dim stbData As New StringBuilder()

        'データ行の出力
        For i As Integer = 0 To m_PackageDataName.Count - 2
            stbData.Append(m_PackageDataName(i) + vbTab)
        Next
        stbData.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        Return stbData.ToString
    End Function

    '''<summary>SVデータ取得処理
    '''</summary>
    Public Function GetPackageDataRecord() As String
        ' Writes the fields in the same order as the header columns; the first column is filled
        ' from TrackID.
        Dim stbData As New StringBuilder()

        stbData.Append(Me.TrackSetting.TrackID + vbTab)
        stbData.Append(Me.TrackSetting.TrackType + vbTab)
        stbData.Append(Me.TrackSetting.TrackName + vbTab)
        stbData.Append(Me.TrackSetting.TrackInfo + vbTab)
        stbData.Append(Me.TrackSetting.TrackPassword + vbTab)
        stbData.Append(Me.TrackSetting.TotalPrint.LimitOn + vbTab)
        stbData.Append(Me.TrackSetting.TotalPrint.Limit + vbTab)
        stbData.Append(Me.TrackSetting.BoxNumberLimit.LimitOn + vbTab)
        stbData.Append(Me.TrackSetting.BoxNumberLimit.Limit + vbTab)

        stbData.Append(Me.TrackSetting.BwPrint.LimitOn + vbTab)
        stbData.Append(Me.TrackSetting.BwPrint.Print + vbTab)
        stbData.Append(Me.TrackSetting.BwPrint.Limit + vbTab)
        stbData.Append(Me.TrackSetting.ColorPrint.LimitOn + vbTab)
        stbData.Append(Me.TrackSetting.ColorPrint.Print + vbTab)
        stbData.Append(Me.TrackSetting.ColorPrint.Limit + vbTab)
        ' The last field has no trailing tab, to match the header.
        stbData.Append(Me.TrackSetting.ColorSend.Send)

        Return stbData.ToString
    End Function

End Class
End Namespace
