' Holds a Year and Month as text together with a CWorkingDaySettingCollection, as one part of the
' permanent administrator configuration. Copy deep-copies the collection, and Equals compares
' Year, Month and then the collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' -----------------------------------------------------------------------------------------
    ''' <summary>
    ''' 【管理者設定(Permanent) - WorkingDaySetting】
    ''' </summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Class CWorkingDaySetting
        Private myYear As String
        Private myMonth As String
        ''' <summary>
        ''' Nothing in this class ties the list's contents to Year and Month; they are stored,
        ''' copied and compared independently.
        ''' </summary>
        Private myWorkingDaySettingList As CWorkingDaySettingCollection

        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property

        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property

        Public Property WorkingDaySettingList() As CWorkingDaySettingCollection
            Get
                Return myWorkingDaySettingList
            End Get
            Set(ByVal Value As CWorkingDaySettingCollection)
                myWorkingDaySettingList = Value
            End Set
        End Property
        ''' <summary>
        ''' Year and Month start empty rather than Nothing so Equals can call String.Equals on them;
        ''' the list starts as a new collection.
        ''' </summary>
        Public Sub New()
            myYear = ""
            myMonth = ""
            myWorkingDaySettingList = New CWorkingDaySettingCollection
        End Sub
        ''' -----------------------------------------------------------------------------------------
        ''' <summary>
        ''' 内容を全てコピーしたインスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------------------
        Public Function Copy() As CWorkingDaySetting
            ' Year and Month are immutable strings and are shared; only the list needs its own
            ' Copy to keep the two instances independent.
            Dim newobjInfo As New CWorkingDaySetting
            With newobjInfo
                .Year = Me.Year
                .Month = Me.Month
                .WorkingDaySettingList = Me.WorkingDaySettingList.Copy()
            End With
            Return newobjInfo
        End Function
        ''' -----------------------------------------------------------------------------------------
        ''' <summary>
        ''' 内容が一致しているかを返します。
        ''' </summary>
        ''' <param name="objInfo">比較するインスタンス</param>
        ''' <returns>一致している場合はTrue、一致しない場合はFalse</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
            ' Values are compared as text, not as numbers: Month "1" and "01" differ, and ""
            ' differs from any set month, so two settings that mean the same period can still
            ' report False.
            With objInfo
                If Not Year.Equals(.Year) Then Return False
                If Not Month.Equals(.Month) Then Return False
                If Not WorkingDaySettingList.Equals(.WorkingDaySettingList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
