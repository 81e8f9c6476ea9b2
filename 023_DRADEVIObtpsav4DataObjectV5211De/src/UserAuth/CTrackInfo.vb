' Holds one user-authentication tracking entry: its setting and counter objects, an edit-state
' flag, a counter-clear flag stored as text, and a display flag. Copy builds a new instance from
' the children's own Copy results, and SetDefault resets the existing children in place. Equals
' compares only the setting, the counter and the counter-clear text, so two entries that differ in
' edit flag or display flag still count as equal. The Is* predicates derive status from the edit
' flag alone. The Boolean views of the two flags are marked XmlIgnore, so only the string form of
' the clear flag is serialized.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports System.Xml.Serialization

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV5211.Device.UserAuth")> _
    Public Class CTrackInfo
#Region "[定義]"
        Private myTrackSetting As New CTrackSetting
        Private myTrackCounter As New CTrackCounter
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Held as text so that it is serialized. CStr(False) yields "False", which
        ''' IsExecuteCounterClear turns back into False.
        ''' </summary>
        Private myExecuteCounterClear As String = CStr(False)
        ''' <summary>
        ''' Its only property is XmlIgnore, so this flag is not serialized, and a deserialized
        ''' instance keeps the default True.
        ''' </summary>
        Private myIsDisplay As Boolean = True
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
            Dim objInfo As New CTrackInfo
            With objInfo
                ' Assigns the children's own Copy results instead of the references.
                .TrackSetting = Me.TrackSetting.Copy
                .TrackCounter = Me.TrackCounter.Copy
                .EditFlag = Me.EditFlag
                ' The raw text is copied, so a value that CBool cannot parse is carried over
                ' unchanged.
                .ExecuteCounterClear = Me.ExecuteCounterClear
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
            ' Resets the existing child objects through their own SetDefault instead of replacing
            ' them, so other references to the same setting and counter also see the reset.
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
            ' Returns False for NotRegistered, for both error states and for any other flag value.
            Select Case myEditFlag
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
            ' Differs from IsEntry only for Registered, which counts as an entry but not as
            ' edited.
            Select Case Me.myEditFlag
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
            ' Or evaluates both predicates, which is harmless because neither has side effects.
            ' For example, Deleted gives True through IsEntry, OnErrorDuplicate gives True through
            ' IsError, and NotRegistered gives False.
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
                ' CBool accepts "True" or "False" in any case, or numeric text where nonzero means
                ' True; any other text throws InvalidCastException.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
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

    End Class
End Namespace
