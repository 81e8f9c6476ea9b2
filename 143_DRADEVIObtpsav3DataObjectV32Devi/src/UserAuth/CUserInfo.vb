' Keeps one authentication user's record: setting, counters and auth data as child objects, an
' edit-state flag, a counter-clear flag held as text, and a display flag for data binding. The
' constructor and SetDefault put known values in place, Copy duplicates the children through their
' own Copy, and Equals compares the children and the counter-clear text. The Is* methods read only
' EditFlag, sorting each state into entry, edit, error, existence or deletion; CUserInfoCollection
' builds its list-wide checks on them.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace UserAuth
<XmlType(Namespace:="DataObjectV32.Device.UserAuth")> _
Public Class CUserInfo

#Region "Private Value"
    Private myAuthUserSetting As CAuthUserSetting
    Private myAuthCounter As CAuthCounter
    Private myUserAuthData As CUserAuthData
    Private myEditFlag As CEnumDefine.EEditFlag
    ''' <summary>
    ''' Stored as text so it serializes as "True" or "False"; IsExecuteCounterClear converts it to
    ''' and from Boolean.
    ''' </summary>
    Private myExecuteCounterClear As String
#End Region

#Region "Public Value"

    Public Property AuthUserSetting() As CAuthUserSetting
        Get
            Return Me.myAuthUserSetting
        End Get
        Set(ByVal value As CAuthUserSetting)
            Me.myAuthUserSetting = value
        End Set
    End Property
    Public Property AuthCounter() As CAuthCounter
        Get
            Return Me.myAuthCounter
        End Get
        Set(ByVal value As CAuthCounter)
            Me.myAuthCounter = value
        End Set
    End Property
    Public Property UserAuthData() As CUserAuthData
        Get
            Return Me.myUserAuthData
        End Get
        Set(ByVal value As CUserAuthData)
            Me.myUserAuthData = value
        End Set
    End Property
    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return Me.myEditFlag
        End Get
        Set(ByVal value As CEnumDefine.EEditFlag)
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
#End Region

#Region "Contructer"
    ''' <summary>
    ''' Every child object exists after construction, so the Copy, Equals and SetDefault calls on
    ''' them do not meet Nothing unless a setter later assigns it.
    ''' </summary>
    Public Sub New()
        myAuthUserSetting = New CAuthUserSetting
        myAuthCounter = New CAuthCounter
        myUserAuthData = New CUserAuthData
        myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        myExecuteCounterClear = CStr(False)
    End Sub
#End Region

    ''' <summary>
    ''' Child objects are duplicated by their own Copy while EditFlag, the counter-clear text and
    ''' the display flag are copied as values, so the copy keeps the source's edit state.
    ''' </summary>
    Public Function Copy() As CUserInfo
        Dim objInfo As New CUserInfo
        With objInfo
            .AuthUserSetting = Me.AuthUserSetting.Copy
            .AuthCounter = Me.AuthCounter.Copy
            .UserAuthData = Me.UserAuthData.Copy
            .EditFlag = Me.EditFlag
            .ExecuteCounterClear = Me.ExecuteCounterClear
            .IsDisplayValue = Me.IsDisplayValue
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' EditFlag and IsDisplayValue are not compared, so a Registered user and a Modified user with
    ''' the same data compare equal. A Nothing argument raises NullReferenceException at the first
    ''' member access inside the With block. This typed overload does not override Object.Equals, so
    ''' list searches on CUserInfo use reference identity.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean

        With objInfo
            If Me.AuthUserSetting.Equals(.AuthUserSetting) = False Then
                Return False
            End If
            If Me.AuthCounter.Equals(.AuthCounter) = False Then
                Return False
            End If
            If Me.UserAuthData.Equals(.UserAuthData) = False Then
                Return False
            End If
            If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then
                Return False
            End If
        End With

        Return True
    End Function


#Region " General Methods"

    ''' <summary>
    ''' UserAuthData is left as it is, while the setting and counter are reset through their own
    ''' SetDefault and the flags return to the constructor's values.
    ''' </summary>
    Public Sub SetDefault()
        myAuthUserSetting.SetDefault()
        myAuthCounter.SetDefault()
        myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        Me.myExecuteCounterClear = CStr(False)
        Me.myIsDisplay = True
    End Sub

    ''' <summary>
    ''' Proeprties EditFlag 情報を取得する
    ''' </summary>
    ''' <returns>
    ''' True  : 適切に設定されている場合にはTrueを返す
    ''' False : 明らかな誤りがある場合にはFalseを返す
    ''' </returns>
    Public Function IsEntry() As Boolean

        ' Registered counts as an entry but not as an edit; NotRegistered and the error states
        ' give False.
        Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.Modified, _
            CEnumDefine.EEditFlag.Appended, _
            CEnumDefine.EEditFlag.Deleted, _
            CEnumDefine.EEditFlag.Registered
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Proeprties EditFlag 情報を取得する
    ''' </summary>
    ''' <returns>
    ''' True  : 適切に設定されている場合にはTrueを返す
    ''' False : 明らかな誤りがある場合にはFalseを返す
    ''' </returns>
    Public Function IsEdited() As Boolean

        ' Unlike IsEntry, Registered gives False here, so only pending changes count.
        Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.Modified, _
            CEnumDefine.EEditFlag.Appended, _
            CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsError() As Boolean
        Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.OnError, _
            CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsExist() As Boolean
        ' Or evaluates both calls; the result is False only when the flag is neither an entry
        ' state nor an error state, for example NotRegistered.
        Return Me.IsEntry Or Me.IsError
    End Function

    Public Function IsDeleted() As Boolean

        Select Case Me.myEditFlag
            Case (CEnumDefine.EEditFlag.Deleted)
                Return True
            Case Else
                Return False
        End Select

    End Function

#End Region

#Region " Parameter (FAX/SCAN)"
    <XmlIgnore()> _
    Public Property IsExecuteCounterClear() As Boolean
        Get
            ' CBool turns the stored "True" or "False" back into a Boolean; text it cannot convert
            ' raises InvalidCastException.
            Return CBool(Me.myExecuteCounterClear)
        End Get
        Set(ByVal value As Boolean)
            Me.myExecuteCounterClear = CStr(value)
        End Set
    End Property

#End Region

#Region " DataTable Initiallize "
    ' DataTable にバインド時に使用する表示非表示フラグ
    Private myIsDisplay As Boolean = True
    ''' <summary>
    ''' XmlIgnore keeps the display flag out of serialized output, so an instance read back from XML
    ''' has the initializer's value True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsDisplayValue() As Boolean
        Get
            Return Me.myIsDisplay
        End Get
        Set(ByVal value As Boolean)
            Me.myIsDisplay = value
        End Set
    End Property
#End Region
End Class
End Namespace
