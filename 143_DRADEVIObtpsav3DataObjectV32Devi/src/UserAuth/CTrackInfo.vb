' Holds one tracking entry: its settings, its counters, an edit flag, a counter-clear request and
' a display switch. The edit flag drives the Check region: IsEntry, IsEdited, IsError and
' IsDeleted each test a set of flag values, and IsExist combines two of them. SetDefault resets
' the nested objects in place and puts every flag back to its starting value. Copy carries every
' field across, while Equals compares only the settings, the counters and the counter-clear text.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV32.Device.UserAuth")> _
    Public Class CTrackInfo

#Region "<< 変数 >>"
        Private myTrackSetting As New CTrackSetting
        Private myTrackCounter As New CTrackCounter
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Stored as text, so the initial False becomes the string "False" through implicit
        ''' conversion. IsExecuteCounterClear is the Boolean view of this same field.
        ''' </summary>
        Private myExecuteCounterClear As String = False
        ''' <summary>
        ''' Not serialized, because its only public property, IsDisplayValue, is marked XmlIgnore. A
        ''' deserialized object therefore keeps the default True.
        ''' </summary>
        Private myIsDisplay As Boolean = True
#End Region

#Region "<< プロパティ >>"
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

        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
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

#Region "<< コンストラクタ >>"
        Public Sub New()
        End Sub
#End Region

#Region "<< Copy >>"
        ''' <summary>
        ''' IsDisplayValue is copied here even though Equals ignores it. The nested settings and
        ''' counters are cloned rather than shared.
        ''' </summary>
        Public Function Copy() As CTrackInfo
            Dim objNew As New CTrackInfo
            With objNew
                .TrackSetting = Me.TrackSetting.Copy
                .TrackCounter = Me.TrackCounter.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objNew
        End Function
#End Region

#Region "<< 比較 >>"
        ''' <summary>
        ''' EditFlag and the display switch are not compared, so an edited entry still equals its
        ''' unedited copy if the data matches. ExecuteCounterClear is compared as text: "True" and
        ''' "true" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            With objInfo
                If Not Me.TrackSetting.Equals(.TrackSetting) Then Return False
                If Not Me.TrackCounter.Equals(.TrackCounter) Then Return False
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "<< 初期化 >>"
        ''' <summary>
        ''' Resets the existing nested objects through their own SetDefault rather than replacing
        ''' them, so references already held to them see the reset.
        ''' </summary>
        Public Sub SetDefault()
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = False
            myIsDisplay = True
        End Sub
#End Region

#Region "<< Check >>"
        ''' <summary>
        ''' Registered counts as an entry together with the three edit states. NotRegistered and the
        ''' error flags do not.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, _
                Common.CEnumDefine.EEditFlag.Deleted, Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Compared with IsEntry, only Registered is dropped: the entry exists but has no pending
        ''' change.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, _
                Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Or evaluates both calls; the result is True for every flag except NotRegistered and any
        ''' flag neither method lists.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return IsEntry() Or IsError()
        End Function

#End Region

#Region "<< ビュー用プロパティ >>"
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' Converts the stored text to a Boolean; text other than "True" or "False" makes
                ' the conversion throw InvalidCastException.
                Return CType(myExecuteCounterClear, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as its text form, "True" or "False", so the serialized
                ' ExecuteCounterClear value stays readable by the getter.
                myExecuteCounterClear = value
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
