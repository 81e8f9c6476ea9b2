Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    '''<summary>
    ''' Weekly Timer Settings.
    '''</summary>
    '''<remarks>
    '''</remarks>
    <XmlType(TypeName:="WeeklyTimer")> Public Class CWeeklyTimer
#Region "Member Variables - Read/Write Property"
        ''' <summary>
        ''' XmlType names this type "WeeklyTimer" in XML, so renaming the class leaves stored data
        ''' alone but changing that attribute does not. Enable holds "True"/"False" text because
        ''' IsEnable reads it with CBool.
        ''' </summary>
        Private myEnable As String = "False"
        Private myWeeklyTimerSettingList As New CWeeklyTimerSettingCollection
        Private myLunchTime As New CLunchTime
        Private myOverTime As New COverTime
        Private myPermission As New CPermission
#End Region

#Region " New "
        '''<summary>
        ''' Constructor
        '''</summary>
        '''<remarks>
        '''</remarks>
        Public Sub New()

        End Sub
#End Region

#Region " Property "
        '''<summary>
        ''' Weekly Timer Enable
        '''</summary>
        '''<remarks>
        ''' True if enable, false if disable.
        '''</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        '''<summary>
        ''' Weekly Timer Setting List.
        '''</summary>
        '''<remarks>
        '''</remarks>
        Public Property WeeklyTimerSettingList() As CWeeklyTimerSettingCollection
            Get
                Return myWeeklyTimerSettingList
            End Get
            Set(ByVal Value As CWeeklyTimerSettingCollection)
                myWeeklyTimerSettingList = Value
            End Set
        End Property

        '''<summary>
        ''' Weekly Timer Lunch Time
        '''</summary>
        '''<remarks>
        ''' Lunch Time Setting.
        '''</remarks>
        Public Property LunchTime() As CLunchTime
            Get
                Return myLunchTime
            End Get
            Set(ByVal value As CLunchTime)
                myLunchTime = value
            End Set
        End Property

        '''<summary>
        ''' Weekly Timer OverTime
        '''</summary>
        '''<remarks>
        ''' Over Time Setting.
        '''</remarks>
        Public Property OverTime() As COverTime
            Get
                Return myOverTime
            End Get
            Set(ByVal value As COverTime)
                myOverTime = value
            End Set
        End Property

        '''<summary>
        ''' Weekly Timer Permission
        '''</summary>
        '''<remarks>
        ''' Permission Setting.
        '''</remarks>
        Public Property Permission() As CPermission
            Get
                Return myPermission
            End Get
            Set(ByVal value As CPermission)
                myPermission = value
            End Set
        End Property
#End Region

#Region " Method "
        '''<summary>
        ''' Make the copy of itself.
        '''</summary>
        '''<remarks>
        ''' Make the copy of itself.
        '''</remarks>
        Public Function Copy() As CWeeklyTimer
            Dim cloneObjInfo As New CWeeklyTimer()
            With cloneObjInfo
                .Enable() = Me.Enable()
                ' Each nested object is replaced by its own Copy, so the clone holds separate
                ' list, lunch, overtime and permission instances.
                .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy()
                .LunchTime() = Me.LunchTime().Copy()
                .OverTime() = Me.OverTime.Copy()
                .Permission() = Me.Permission.Copy()
            End With

            Return cloneObjInfo
        End Function

        '''<summary>
        ''' Checks equality of values
        '''</summary>
        '''<remarks>
        ''' Checks equality of values of two instances
        '''</remarks>
        Public Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
            ' Overloads Object.Equals. objInfo and Enable must not be Nothing. Enable compares as
            ' text, so "True" and "true" differ even though IsEnable treats them alike.
            Dim tmpObjInfo As CWeeklyTimer

            tmpObjInfo = objInfo
            If False = Me.Enable().Equals(tmpObjInfo.Enable()) Then Return False
            If False = Me.WeeklyTimerSettingList.Equals(tmpObjInfo.WeeklyTimerSettingList) Then Return False
            If False = Me.LunchTime().Equals(tmpObjInfo.LunchTime()) Then Return False
            If False = Me.OverTime.Equals(tmpObjInfo.OverTime) Then Return False
            If False = Me.Permission.Equals(tmpObjInfo.Permission) Then Return False
            tmpObjInfo = Nothing

            Return True
        End Function

        '''<summary>
        ''' Whether Enable property is true or false.
        ''' True: enable. False: disable.
        '''</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case, or numeric text. An empty or other
                ' string throws InvalidCastException. XmlIgnore keeps this view out of the XML.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", the form the getter reads back.
                myEnable = CStr(value)
            End Set
        End Property
#End Region
    End Class
End Namespace
