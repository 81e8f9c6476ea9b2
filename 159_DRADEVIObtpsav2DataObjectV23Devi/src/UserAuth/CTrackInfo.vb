' Holds one user-authentication track entry: a setting object, a counter object, an edit-state
' flag and a counter-clear request stored as text. The constructor and SetDefault produce the same
' starting state. Copy and Equals hand the two child objects to their own Copy and Equals. The
' Is... methods sort the edit flag into registered, edited, error and deleted groups. XML
' serialization writes the string form of the clear request, and IsExecuteCounterClear converts
' that text to and from Boolean on each access.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' The XmlType namespace fixes the element namespace XmlSerializer uses for this type, so data
    ''' written under one namespace will not be matched by a type declared under another.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.UserAuth")> _
    Public Class CTrackInfo
#Region "メンバ変数"
        Private myTrackSetting As CTrackSetting
        Private myTrackCounter As CTrackCounter
        Private myEditFlag As EEditFlag
        ''' <summary>
        ''' Text form of the counter-clear request. IsExecuteCounterClear reads it back through
        ''' CBool, so it must stay text that CBool accepts.
        ''' </summary>
        Private myExecuteCounterClear As String
#End Region

#Region "プロパティ"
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
            ' The children are created here so that Copy, Equals and SetDefault can dereference
            ' them without null checks; passing Nothing to a property setter removes that
            ' guarantee.
            myTrackSetting = New CTrackSetting
            myTrackCounter = New CTrackCounter
            myEditFlag = EEditFlag.NotRegistered
            ' CStr(False) yields "False", the same text the IsExecuteCounterClear setter writes
            ' for False.
            myExecuteCounterClear = CStr(False)
        End Sub
#End Region

#Region "メソッド (Public)"

#Region "コピー"   '2010/03/09

        ''' <summary>
        ''' Setting and counter come from their own Copy methods rather than being assigned by
        ''' reference. The flag is an enum value and the string is immutable, so both are assigned
        ''' directly.
        ''' </summary>
        Public Function Copy() As CTrackInfo
            Dim CopyTo As New CTrackInfo
            With CopyTo
                .TrackSetting = Me.TrackSetting.Copy
                .TrackCounter = Me.TrackCounter.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
            End With
            Return CopyTo
        End Function

#End Region

#Region "一致"   '2010/03/09

        ''' <summary>
        ''' Compares setting, counter and clear-request text in that order and returns at the first
        ''' difference. EditFlag is not compared, so an entry marked Modified equals its Registered
        ''' source when the data match. objInfo and ExecuteCounterClear are dereferenced, so neither
        ''' may be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            Dim objSrc As CTrackInfo = objInfo
            If Not Me.TrackSetting.Equals(objSrc.TrackSetting) Then
                Return False
            End If
            If Not Me.TrackCounter.Equals(objSrc.TrackCounter) Then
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
        ''' Unlike the constructor, this resets the existing child objects in place through their
        ''' own SetDefault, so a caller already holding TrackSetting or TrackCounter sees the reset.
        ''' </summary>
        Public Sub SetDefault()
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
        End Sub

#End Region

#Region "登録状態の確認"    '2010/03/12

        ''' <summary>
        ''' True only for Modified, Appended, Deleted and Registered, so an entry marked for
        ''' deletion still counts as an entry.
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
        ''' Same set as IsEntry minus Registered: only pending changes return True.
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
        ''' Both error states count; IsExist joins this set with IsEntry.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

        '2011/01/04 追加
#Region "登録/エラーの確認"
        Public Function IsExist() As Boolean
            ' Or does not short-circuit, so both checks always run; neither has side effects, so
            ' the result is the union of the two flag sets.
            Return Me.IsEntry() Or Me.IsError()
        End Function
#End Region

#Region "カウンタクリア要求の有無"

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only the string ExecuteCounterClear
        ''' is serialized. For example, setting True stores "True" and reading it back gives True.
        ''' Stored text that CBool cannot read, such as "yes", throws InvalidCastException.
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
