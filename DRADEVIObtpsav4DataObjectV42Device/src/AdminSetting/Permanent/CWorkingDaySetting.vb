' Holds one month's working-day settings: a year string, a month string and a collection of
' per-day entries, all starting empty. Copy builds a new instance that shares the two immutable
' strings and takes the collection from the collection's own Copy, so later edits to one object's
' collection do not reach the other through this class. Equals compares the same three members in
' the same order and stops at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CWorkingDaySetting

#Region "Private Field"

    ''' <summary>
    ''' Year and Month start as empty strings rather than Nothing, so Equals can call Year.Equals
    ''' and Month.Equals on a freshly built instance; the setters accept any string.
    ''' </summary>
    Private myYear As String = ""
    Private myMonth As String = ""
    ''' <summary>
    ''' Each instance creates its own collection, so two new objects never share one list.
    ''' </summary>
    Private myWorkingDaySettingList As New CWorkingDaySettingCollection
#End Region

#Region "Public Property"

    ''' <summary>
    ''' True / False　年
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Year() As String
        Get
            Return myYear
        End Get
        Set(ByVal value As String)
            myYear = value
        End Set
    End Property

    ''' <summary>
    ''' True / False　月
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Month() As String
        Get
            Return myMonth
        End Get
        Set(ByVal value As String)
            myMonth = value
        End Set
    End Property
    ''' <summary>
    ''' 曜日ごとの稼働日、非稼働日情報 { "Monday" => True, ...}
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WorkingDaySettingList() As CWorkingDaySettingCollection
        Get
            Return myWorkingDaySettingList
        End Get
        Set(ByVal value As CWorkingDaySettingCollection)
            myWorkingDaySettingList = value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'Empty
    End Sub
#End Region

#Region "Public Function"

    ''' <summary>
    ''' 本オブジェクトのコピーを作成する。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CWorkingDaySetting
        Dim temp As New CWorkingDaySetting
        With temp
            .Year = Year
            .Month = Month
            .WorkingDaySettingList = WorkingDaySettingList.Copy()
        End With
        Return temp
    End Function

    ''' <summary>
    ''' 同値かどうかの判断を行う
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
        With objInfo
            ' Year and Month are compared as plain strings with String.Equals, which is ordinal
            ' and case-sensitive, so a month of "4" and one of "04" count as different. objInfo
            ' must not be Nothing, or the member access throws NullReferenceException.
            If Not Year.Equals(.Year) Then Return False
            If Not Month.Equals(.Month) Then Return False
            If Not WorkingDaySettingList.Equals(.WorkingDaySettingList) Then Return False
        End With
        Return True
    End Function

#End Region


End Class
End Namespace
