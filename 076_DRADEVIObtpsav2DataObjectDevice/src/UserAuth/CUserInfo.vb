' Carries one user's authentication record: the user setting, its counter data, an edit-state flag
' and a counter-clear request kept as text. The edit flag drives the predicates IsEntry, IsEdited,
' IsError, IsExist and IsDeleted, which CUserInfoCollection queries to summarise its records. Copy
' produces a record that shares no parameter objects with its source. Equals compares settings,
' counters and the clear request but leaves EditFlag out.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace UserAuth
''' <summary>
''' ユーザー基本認証情報価値
''' </summary>
<XmlTypeAttribute(Namespace := "DataObject.Device.UserAuth") > _
Public Class CUserInfo
    ''' <summary>
    ''' ユーザー基本認証情報価値 メンバー
    ''' </summary>
    Private myAuthUserSetting As New Parameter.CAuthUserSetting()
    Private myAuthCounter As New Parameter.CAuthCounter()
    ''' <summary>
    ''' A new record starts as NotRegistered, for which every state predicate below returns False.
    ''' </summary>
    Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
    ''' <summary>
    ''' The clear request is stored as text; CStr(False) gives "False". IsExecuteCounterClear
    ''' converts this field to and from Boolean.
    ''' </summary>
    Private myExecuteCounterClear As String = CStr(False)

    ''' <summary>
    ''' ユーザー認証情報
    ''' </summary>
    ''' <value>ユーザー認証情報</value>
    ''' <returns>ユーザー認証情報</returns>
    Public Property AuthUserSetting() As Parameter.CAuthUserSetting
        Set(ByVal Value As Parameter.CAuthUserSetting)
            myAuthUserSetting = Value
        End Set
        Get
            Return myAuthUserSetting
        End Get
    End Property


    ''' <summary>
    ''' ユーザー認証カウンター情報
    ''' </summary>
    ''' <value>ユーザー認証カウンター情報</value>
    ''' <returns>ユーザー認証カウンター情報</returns>
    Public Property AuthCounter() As Parameter.CAuthCounter
        Set(ByVal Value As Parameter.CAuthCounter)
            myAuthCounter = Value
        End Set
        Get
            Return myAuthCounter
        End Get
    End Property

    ''' <summary>
    ''' 編集フラグ
    ''' </summary>
    ''' <value>編集フラグ</value>
    ''' <returns>編集フラグ</returns>
    Public Property EditFlag() As CEnumDefine.EEditFlag
        Set(ByVal Value As CEnumDefine.EEditFlag)
            myEditFlag = Value
        End Set
        Get
            Return myEditFlag
        End Get
    End Property

    ''' <summary>
    ''' カウンタークリア指定
    ''' </summary>
    ''' <value>カウンタークリア指定</value>
    ''' <returns>カウンタークリア指定</returns>
    Public Property ExecuteCounterClear() As String
        Set(ByVal Value As String)
            myExecuteCounterClear = Value
        End Set
        Get
            Return myExecuteCounterClear
        End Get
    End Property


    ''' <summary>
    ''' コピー関数
    ''' </summary>
    ''' <returns>オブジェクト</returns>
    Public Function Copy() As CUserInfo
        Dim newObj As New CUserInfo
        With newObj
            ' Both parameter objects are copied through their own Copy, so changing the copy's
            ' settings or counters leaves this record untouched. EditFlag is a value and
            ' ExecuteCounterClear an immutable string, so plain assignment is enough for them.
            .AuthUserSetting = Me.AuthUserSetting.Copy()
            .AuthCounter = Me.AuthCounter.Copy()

            .EditFlag = Me.EditFlag
            .ExecuteCounterClear = Me.ExecuteCounterClear
        End With

        Return newObj
    End Function


    ''' <summary>
    ''' 比較関数
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト</param>
    ''' <returns>TRUEの場合は一致していることを表す</returns>
    Public Function Equals(ByVal objInfo As CUserInfo) As Boolean
        ' objInfo must not be Nothing, because the checks below dereference it immediately.
        With objInfo
            If Not Me.AuthUserSetting.Equals(.AuthUserSetting) Then
                Equals = False
                Return Equals
            End If
            If Not Me.AuthCounter.Equals(.AuthCounter) Then
                Equals = False
                Return Equals
            End If
            ' EditFlag is never compared, so records that differ only in edit state count as
            ' equal. This also makes CUserInfoCollection.Equals blind to edit state.
            If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then
                Equals = False
                Return Equals
            End If
            Return True
        End With
    End Function

    ''' <summary>
    ''' デフォルト設定関数
    ''' </summary>
    Public Sub SetDefault()
        ' Resets the existing parameter objects in place instead of replacing them. Any other
        ' holder of the same AuthUserSetting or AuthCounter instance therefore sees the reset too.
        myAuthUserSetting.SetDefault()
        myAuthCounter.SetDefault()
        myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        myExecuteCounterClear = CStr(False)
    End Sub

    ''' <summary>
    ''' 登録済み（を含む）エントリー確認
    ''' </summary>
    ''' <returns>TRUE:登録済み、FALSE:登録されていない</returns>
    Public Function IsEntry() As Boolean
        ' Every state from registration onward counts as an entry, including one marked Deleted.
        ' NotRegistered and the two error states do not count.
        Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.Modified _
            , CEnumDefine.EEditFlag.Appended _
            , CEnumDefine.EEditFlag.Deleted _
            , CEnumDefine.EEditFlag.Registered
                Return True

        End Select
        Return False
    End Function

    ''' <summary>
    ''' 編集中かどうか
    ''' </summary>
    ''' <returns>TRUE:編集中、FALSE:編集中でない</returns>
    Public Function IsEdited() As Boolean
        ' Registered is deliberately absent: a stored, unchanged record is an entry but is not
        ' being edited.
        Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.Modified _
            , CEnumDefine.EEditFlag.Appended _
            , CEnumDefine.EEditFlag.Deleted
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Error中かどうか
    ''' </summary>
    ''' <returns>TRUE:エラー中、FALSE:正常</returns>
    Public Function IsError() As Boolean
        ' Both error states count. For OnErrorDuplicate, IsError is True while IsEntry is False.
        Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.OnError _
            , CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' 登録中（を含む）エントリー確認
    ''' </summary>
    ''' <returns>TRUE:登録済み、FALSE:登録されていない</returns>
    Public Function IsExist() As Boolean
        ' Or evaluates both calls. The result is True for any entry state or error state, and
        ' False only for states such as NotRegistered.
        Return (IsEntry() Or IsError())
    End Function

    ''' <summary>
    ''' 削除中のエントリー確認
    ''' </summary>
    ''' <returns>TRUE:削除処理中、FALSE:削除処理中ではない</returns>
    Public Function IsDeleted() As Boolean
        Select Case Me.myEditFlag
            ' Only Deleted counts, so a Deleted record is at once an entry, edited and deleted.
            Case CEnumDefine.EEditFlag.Deleted
                Return True
        End Select
        Return False
    End Function


    ''' <summary>
    ''' カウンタークリア実行確認
    ''' </summary>
    ''' <returns>実行の場合はTrue、無効の場合はFalse</returns>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsExecuteCounterClear() As Boolean
        Set(ByVal value As Boolean)
            ' Assigning a Boolean stores its string form, so True is kept as "True" in the same
            ' field that ExecuteCounterClear serializes.
            myExecuteCounterClear = value
        End Set
        Get
            ' The stored text is converted to Boolean on each read, so the default "False" reads
            ' as False. XmlIgnore keeps this view out of XML, which carries only the text form.
            Return myExecuteCounterClear
        End Get
    End Property
End Class
End Namespace
