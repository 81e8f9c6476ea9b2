' Holds one track's settings and counters with an edit flag, a display flag and a counter-clear
' request, serialized as the XML type TrackInfo. The constructor and SetDefault put the instance
' into the unregistered default state. The Is* methods sort the edit flag into entry, edited,
' error, deleted and exists. The shared list of column names and GetPackageDataRecord produce a
' tab-separated header and a data row that match column for column.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace UserAuth

    ''' <summary>
    ''' トラック情報を表すクラス
    ''' </summary>
    <XmlType(TypeName:="TrackInfo")>
    Public Class CTrackInfo

#Region "Property"

        ''' <summary>
        ''' Both child objects are created in the constructor, and the methods here use them without
        ''' null checks.
        ''' </summary>
        Private myTrackSetting As CTrackSetting
        Private myTrackCounter As CTrackCounter
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' Stored as the text True or False so that it serializes as a string;
        ''' IsExecuteCounterClear gives a Boolean view of the same field.
        ''' </summary>
        Private myExecuteCounterClear As String
        ''' <summary>
        ''' Exposed only through the XmlIgnore property IsDisplayValue, so it is not serialized;
        ''' Copy carries it over and SetDefault resets it to True.
        ''' </summary>
        Private myIsDisplay As Boolean = True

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

        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                myExecuteCounterClear = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' Initializes the instance of this class.
        ''' </summary>
        Public Sub New()
            ' A new instance is NotRegistered, so IsEntry, IsEdited, IsError and IsExist all
            ' return False until the flag is changed.
            myTrackSetting = New CTrackSetting()
            myTrackCounter = New CTrackCounter()
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
        End Sub
#End Region

#Region "Copy()"
        ''' <summary>
        ''' Return deep copy
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CTrackInfo
            ' クローンの作成と各プロパティのコピー
            Dim objNewClass As New CTrackInfo()
            ' Copies the child objects through their Copy methods and the flags by value,
            ' including IsDisplayValue, which Equals does not compare.
            With objNewClass
                .TrackSetting = Me.TrackSetting.Copy()
                .TrackCounter = Me.TrackCounter.Copy()
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objNewClass
        End Function
#End Region

#Region "Equals(Object objClass)"
        ''' <summary>
        ''' 2つのインスタンスが等しいかを返す
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            ' Compares only the setting, the counter and the counter-clear text. EditFlag and
            ' IsDisplayValue are ignored, so a modified instance and an unmodified one with the
            ' same data are equal.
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
#End Region

#Region "SetDefault()"
        ''' <summary>
        ''' デフォルト値を設定
        ''' </summary>
        Public Sub SetDefault()
            ' Resets the existing child objects in place rather than replacing them, so a
            ' reference taken earlier from TrackSetting or TrackCounter sees the reset values too.
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
            myIsDisplay = True
        End Sub
#End Region

#Region "IsEntry()"
        ''' <summary>
        ''' 編集されたか否か
        ''' </summary>
        ''' <returns></returns>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                ' Registered counts as an entry here but not in IsEdited, so a stored, unchanged
                ' track is an entry without being edited.
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region "IsEdited()"
        ''' <summary>
        ''' 編集されたか否か
        ''' </summary>
        ''' <returns></returns>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                ' Appended and Deleted count as edits alongside Modified, while Registered does
                ' not.
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region "IsError()"
        ''' <summary>
        ''' エラーか否か
        ''' </summary>
        ''' <returns></returns>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region "IsDeleted()"
        ''' <summary>
        ''' 削除されたか否か
        ''' </summary>
        ''' <returns></returns>
        Public Function IsDeleted() As Boolean
            If myEditFlag = CEnumDefine.EEditFlag.Deleted Then
                Return True
            End If
            Return False
        End Function
#End Region

#Region "IsExist()"
        ''' <summary>
        ''' 存在しているか否か
        ''' </summary>
        ''' <returns></returns>
        Public Function IsExist() As Boolean
            ' A track exists when it is an entry or is in an error state, so NotRegistered gives
            ' False; the non-short-circuit Or evaluates both checks.
            Return Me.IsEntry() Or Me.IsError()
        End Function
#End Region

        <XmlIgnore()>
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool parses the stored text, so ExecuteCounterClear must hold a boolean string
                ' such as True or False, or this getter throws.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                myExecuteCounterClear = CStr(value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property

#Region "パッケージ化"

#Region "static プロパティ"
        ''' <summary>
        ''' Nodeの文字列ベースのコレクション
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Shared コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            ' Column names in export order. GetPackageDataRecord appends its values in the same
            ' order, so a new column has to be added to both, at the same position.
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
            m_PackageDataName.Add("CreateConditionAuto")   '2012.02.09 Add
            m_PackageDataName.Add("ChangePassFlg")
        End Sub

        Public Shared Function GetPackageHeader() As String
            Dim strHeader As New System.Text.StringBuilder()
            Dim index As Integer

            '最後の要素以外は、末尾にタブを追加
            For index = 0 To m_PackageDataName.Count - 2
                ' Every name except the last gets a trailing tab, so the 19 names produce 18 tabs
                ' and no separator at the end.
                strHeader.Append(m_PackageDataName(index) & vbTab)
            Next

            '最後の要素を設定
            strHeader.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            '結果を返す
            Return strHeader.ToString()
        End Function

#End Region

        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            Dim strValueList As New System.Text.StringBuilder()

            ' The first column takes TrackID under the header TrackNo. Every value except the last
            ' is followed by a tab, giving 19 fields that line up with GetPackageHeader; a Nothing
            ' value becomes an empty field when joined with &.
            strValueList.Append(Me.TrackSetting.TrackID & vbTab)
            strValueList.Append(Me.TrackSetting.TrackType & vbTab)
            strValueList.Append(Me.TrackSetting.TrackName & vbTab)
            strValueList.Append(Me.TrackSetting.TrackInfo & vbTab)
            strValueList.Append(Me.TrackSetting.TrackPassword & vbTab)
            strValueList.Append(Me.TrackSetting.TotalPrint.LimitOn & vbTab)
            strValueList.Append(Me.TrackSetting.TotalPrint.Limit & vbTab)
            strValueList.Append(Me.TrackSetting.BoxNumberLimit.LimitOn & vbTab)
            strValueList.Append(Me.TrackSetting.BoxNumberLimit.Limit & vbTab)
            strValueList.Append(Me.TrackSetting.BwPrint.LimitOn & vbTab)
            strValueList.Append(Me.TrackSetting.BwPrint.Print & vbTab)
            strValueList.Append(Me.TrackSetting.BwPrint.Limit & vbTab)
            strValueList.Append(Me.TrackSetting.ColorPrint.LimitOn & vbTab)
            strValueList.Append(Me.TrackSetting.ColorPrint.Print & vbTab)
            strValueList.Append(Me.TrackSetting.ColorPrint.Limit & vbTab)
            strValueList.Append(Me.TrackSetting.ColorSend.Send & vbTab)
            strValueList.Append(Me.TrackSetting.AccountStop & vbTab)
            ' The CreateConditionAuto column carries the caller's IsAppend argument, False by
            ' default, not a stored value.
            strValueList.Append(IsAppend.ToString() & vbTab)
            ' The ChangePassFlg column is True whenever TrackPassword is not Nothing, so an empty
            ' but non-null password still gives True.
            If Me.TrackSetting.TrackPassword Is Nothing Then
                strValueList.Append(Boolean.FalseString)
            Else
                strValueList.Append(Boolean.TrueString)
            End If
            Return strValueList.ToString()
        End Function
#End Region

    End Class

End Namespace
