' Holds weekly timer settings for XML: a string enable flag, a weekly timer setting collection,
' and lunch time, overtime and permission objects. IsEnable is a Boolean view over the same field
' and is left out of XML, so only the Enable string is serialized. Copy builds a new instance with
' each nested object taken from its own Copy, and Equals compares the same five members in
' declaration order, returning False at the first difference.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CWeeklyTimer
#Region "メンバー"
        ''' <summary>
        ''' The Boolean False is converted on assignment, so the field starts as the string "False".
        ''' </summary>
        Private myEnable As String = False
        Private myWeeklyTimerSettingList As New CWeeklyTimerSettingCollection
        Private myLunchTime As New CLunchTime
        Private myOverTime As New COverTime
        Private myPermission As New CPermission
#End Region

#Region "プロパティ"
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        Public Property WeeklyTimerSettingList() As CWeeklyTimerSettingCollection
            Set(ByVal value As CWeeklyTimerSettingCollection)
                myWeeklyTimerSettingList = value
            End Set
            Get
                Return myWeeklyTimerSettingList
            End Get
        End Property

        Public Property LunchTime() As CLunchTime
            Set(ByVal value As CLunchTime)
                myLunchTime = value
            End Set
            Get
                Return myLunchTime
            End Get
        End Property

        Public Property OverTime() As COverTime
            Set(ByVal value As COverTime)
                myOverTime = value
            End Set
            Get
                Return myOverTime
            End Get
        End Property

        Public Property Permission() As CPermission
            Set(ByVal value As CPermission)
                myPermission = value
            End Set
            Get
                Return myPermission
            End Get
        End Property

#End Region

#Region "XML入出力用プロパティ"
        ''' <summary>
        ''' Setting True stores "True". Reading converts the string with VB Boolean conversion, so
        ''' "True" or "False" in any case and numeric strings work, while other text throws
        ''' InvalidCastException.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property
#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "コピー関数"
        ''' <summary>
        ''' Enable is a string and is shared; the four nested objects must be non-Nothing because
        ''' Copy is called on each of them.
        ''' </summary>
        Public Function Copy() As CWeeklyTimer
            Dim ret As New CWeeklyTimer
            With ret
                .Enable = Enable
                .WeeklyTimerSettingList = WeeklyTimerSettingList.Copy
                .LunchTime = LunchTime.Copy
                .OverTime = OverTime.Copy
                .Permission = Permission.Copy
            End With
            Return ret
        End Function
#End Region

#Region "一致検査関数"
        ''' <summary>
        ''' 一致検査
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
            ' Enable compares ordinally as text, so "false" and "False" are unequal here even
            ' though IsEnable reads both as False.
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) Then
                    Return False
                End If
                If Not LunchTime.Equals(.LunchTime) Then
                    Return False
                End If
                If Not OverTime.Equals(.OverTime) Then
                    Return False
                End If
                If Not Permission.Equals(.Permission) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
