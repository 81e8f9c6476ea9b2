' Holds one user's record as three owned parameter objects (settings, counters and authentication
' data), plus an edit-state flag, a counter-clear flag and a display flag. The constructor creates
' all three objects, Copy duplicates each through its own Copy, and Equals compares them. The edit
' flag alone drives IsEntry, IsEdited, IsError, IsExist and IsDeleted. XML serialization names the
' type "UserInfo" and skips the Boolean wrapper properties, so the counter-clear flag is stored
' only as text and the display flag not at all.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace UserAuth
    <System.Xml.Serialization.XmlType(TypeName:="UserInfo")>
    Partial Public Class CUserInfo
        Private myAuthUserSetting As Parameter.CAuthUserSetting
        Private myAuthCounter As Parameter.CAuthCounter
        Private myUserAuthData As Parameter.CUserAuthData
        Private myEditFlag As EEditFlag
        ''' <summary>
        ''' Kept as the text of a Boolean so it serializes as a string, and IsExecuteCounterClear
        ''' converts it with CBool and CStr.
        ''' </summary>
        Private myExecuteCounterClear As String
        ''' <summary>
        ''' Starts as True and is reset to True by SetDefault.
        ''' </summary>
        Private myIsDisplay As Boolean = True
        ''' <summary>
        ''' 認証ユーザー設定
        ''' </summary>
        Public Property AuthUserSetting() As Parameter.CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get
            Set(ByVal Value As Parameter.CAuthUserSetting)
                myAuthUserSetting = Value
            End Set
        End Property
        Public Property AuthCounter() As Parameter.CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(ByVal Value As Parameter.CAuthCounter)
                myAuthCounter = Value
            End Set
        End Property
        ''' <summary>
        ''' ユーザー認証データ
        ''' </summary>
        Public Property UserAuthData() As Parameter.CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal Value As Parameter.CUserAuthData)
                myUserAuthData = Value
            End Set
        End Property
        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' カウンタークリアを実行するか
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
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
            'インスタンス化
            myAuthUserSetting = New Parameter.CAuthUserSetting
            myAuthCounter = New Parameter.CAuthCounter
            myUserAuthData = New Parameter.CUserAuthData
            myEditFlag = EEditFlag.NotRegistered
            ' CStr(False) stores "False", the text form that IsExecuteCounterClear reads back.
            myExecuteCounterClear = CStr(False)
        End Sub
        ''' <summary>
        ''' 複製する
        ''' </summary>
        Public Function Copy() As CUserInfo
            ' Each parameter object is duplicated through its own Copy, so the new record does not
            ' share those parts with this one. The flags are copied as plain values.
            Return New CUserInfo With {.AuthUserSetting = Me.AuthUserSetting.Copy, _
                                       .AuthCounter = Me.AuthCounter.Copy, _
                                       .UserAuthData = Me.UserAuthData.Copy, _
                                       .EditFlag = Me.EditFlag, _
                                       .ExecuteCounterClear = Me.ExecuteCounterClear, _
                                       .IsDisplayValue = Me.IsDisplayValue}
        End Function
        ''' <summary>
        ''' 値が等しいか確認する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' Only the three parameter objects and ExecuteCounterClear are compared. EditFlag and
            ' IsDisplayValue are ignored, so records that differ only in edit state or visibility
            ' count as equal.
            With objInfo
                If Me.AuthUserSetting.Equals(.AuthUserSetting) = False Then
                    Return False
                End If
                If Me.AuthCounter.Equals(.AuthCounter) = False Then
                    Return False
                End If
                ''UserAuthData
                If Me.UserAuthData.Equals(.UserAuthData) = False Then
                    Return False
                End If
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' 初期化
        ''' </summary>
        Public Sub SetDefault()
            ' Resets settings and counters in place and the flags to their constructor values,
            ' while UserAuthData keeps its current contents.
            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()
            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
            Me.myIsDisplay = True
        End Sub
        ''' <summary>
        ''' 登録された情報か確認する
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case Me.myEditFlag
                ' Registered counts as an entry but not as an edit (compare IsEdited), while
                ' NotRegistered and the error states count as neither.
                Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Deleted, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 変更された情報か確認する
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        Public Function IsExist() As Boolean
            ' True for any entry state or either error state, so only records outside both groups
            ' count as absent.
            Return Me.IsEntry Or Me.IsError
        End Function
        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool parses the stored text, so ExecuteCounterClear must hold a
                ' Boolean-convertible string such as "True" or "False".
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                myExecuteCounterClear = CStr(Value)
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                myIsDisplay = Value
            End Set
        End Property
    End Class
End Namespace
