' Holds a year, a month and a collection of working-day entries for that period, with copy and
' value comparison. Year and Month are free text with no range check, and both default to empty
' strings. Copy duplicates the strings and hands the list to its own Copy. Equals compares Year,
' then Month, then the list, and returns False at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

''' <summary>
''' Reflect Business Day Setting on BT_Marine
''' </summary>
Public Class CWorkingDaySetting

    Private myYear As String = ""
    Private myMonth As String = ""
    Private myWorkingDaySettingList As New CWorkingDaySettingCollection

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
    ''' CWorkingDaySetting をコピーする
    ''' </summary>
    ''' <returns>コピーすることで生成された CWorkingDaySetting クラス インスタンス</returns>
    Public Function Copy() As CWorkingDaySetting
        Dim Other As CWorkingDaySetting = New CWorkingDaySetting
        With Other
            .Year = Me.Year
            .Month = Me.Month
            .WorkingDaySettingList = Me.WorkingDaySettingList.Copy
        End With
        Return Other
    End Function

    ''' <summary>
    ''' CWorkingDaySetting を比較する
    ''' </summary>
    ''' <param name="objInfo">比較されるCWorkingDaySetting</param>
    ''' <returns>True:等しい False:等しくない</returns>
    ''' <remarks>True/False</remarks>
    Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean

        ' An objInfo of Nothing throws NullReferenceException, and a Year or Month set to Nothing
        ' on this instance throws at its Equals call. The comparison is ordinal, so "4" and "04"
        ' count as different months here.
        With objInfo

            If Not Me.Year.Equals(.Year) Then Return False

            If Not Me.Month.Equals(.Month) Then Return False

            If Not Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) Then Return False
        End With

        Return True
    End Function

End Class
End Namespace
