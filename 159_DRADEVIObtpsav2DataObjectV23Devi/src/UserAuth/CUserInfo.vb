' Holds one authenticated user's data: the user setting, its usage counters, an edit-state flag
' and a counter-clear request stored as text. Construction and SetDefault both set the flag to
' NotRegistered and the clear request to "False". Copy and Equals pass through to the two
' children's own Copy and Equals. The Is... methods sort the edit flag into entry, edited, error
' and deleted groups, and IsExist joins entry and error. XML output carries the string form of the
' clear request, which IsExecuteCounterClear converts to and from Boolean on each access.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.Parameter


Namespace UserAuth
    ''' <summary>
    ''' This namespace is the one XmlSerializer writes and expects for this type; changing it stops
    ''' existing XML from matching.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.UserAuth")> _
    Public Class CUserInfo


#Region "メンバ変数"
        ''' <summary>
        ''' Created in the constructor and reset in place by SetDefault; Copy and Equals dereference
        ''' it without a null check.
        ''' </summary>
        Private myAuthUserSetting As CAuthUserSetting
        Private myAuthCounter As CAuthCounter

        '--- 編集状態
        Private myEditFlag As EEditFlag
        ''カウンター値リプレース
        '2009/10/07 ----
        Private myExecuteCounterClear As String

#End Region

#Region "プロパティ"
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
        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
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

#Region "コンストラクタ"
        Public Sub New()
            ' Both children exist from construction on, so Copy, Equals and SetDefault can call
            ' into them; assigning Nothing through a property setter removes that guarantee.
            myAuthUserSetting = New CAuthUserSetting
            myAuthCounter = New CAuthCounter

            myEditFlag = EEditFlag.NotRegistered
            ' CStr(False) gives "False", the same text the Boolean setter writes for False.
            myExecuteCounterClear = CStr(False)

        End Sub
#End Region

#Region "メソッド (Public)"

#Region "コピー"   '2010/03/09

        ''' <summary>
        ''' The setting and counter are taken from their own Copy methods, not shared by reference;
        ''' the enum flag and the immutable string are assigned directly.
        ''' </summary>
        Public Function Copy() As CUserInfo
            Dim CopyTo As New CUserInfo
            With CopyTo
                .AuthUserSetting = Me.AuthUserSetting.Copy
                .AuthCounter = Me.AuthCounter.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
            End With
            Return CopyTo
        End Function

#End Region

#Region "一致"   '2010/03/09

        ''' <summary>
        ''' Checks setting, counter, then clear-request text, and returns at the first difference.
        ''' EditFlag is not part of the comparison. objInfo and ExecuteCounterClear are
        ''' dereferenced, so neither may be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            Dim objSrc As CUserInfo = objInfo
            If Not Me.AuthUserSetting.Equals(objSrc.AuthUserSetting) Then
                Return False
            End If
            If Not Me.AuthCounter.Equals(objSrc.AuthCounter) Then
                Return False
            End If
            If Not Me.ExecuteCounterClear.Equals(objSrc.ExecuteCounterClear) Then
                Return False
            End If
            Return True
        End Function

#End Region

#Region "デフォルト値設定"   '2010/03/12

        ''' <summary>
        ''' Resets the existing children through their SetDefault rather than replacing them, so
        ''' references already handed out see the reset.
        ''' </summary>
        Public Sub SetDefault()
            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()
            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
        End Sub

#End Region

#Region "登録状態の確認"    '2010/03/12

        ''' <summary>
        ''' True only for Modified, Appended, Deleted and Registered.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region

#Region "編集状態の確認"    '2010/03/29

        ''' <summary>
        ''' IsEntry's set without Registered: only pending changes return True.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region "エラー状態の確認"    '2010/03/12

        ''' <summary>
        ''' Both OnError and OnErrorDuplicate count.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

        '2011/01/04 追加
#Region "登録/エラーの確認"
        Public Function IsExist() As Boolean
            ' Or evaluates both side-effect-free checks, so the result is the union of the entry
            ' and error sets.
            Return Me.IsEntry() Or Me.IsError()
        End Function
#End Region

#Region "削除済みの確認"    '2010/05/31

        ''' <summary>
        ''' True only for Deleted, which IsEntry and IsEdited also include.
        ''' </summary>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region


#Region "カウンタクリア要求の有無"

        ''' <summary>
        ''' Kept out of the XML so that only the string property is serialized. For example, setting
        ''' False stores "False"; stored text that CBool cannot read throws InvalidCastException on
        ''' get.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                Return CBool(Me.myExecuteCounterClear)
            End Get

            Set(ByVal value As Boolean)
                Me.myExecuteCounterClear = CStr(value)
            End Set
        End Property

#End Region

#End Region
    End Class

End Namespace
