' Holds one month's working-day settings: the year and month as text plus a collection of per-day
' entries, with Copy and Equals for duplicating and comparing them.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter

#End Region

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 稼働日設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWorkingDaySetting

        ''' <summary>年</summary>
        Private myYear As String = ""

        ''' <summary>月</summary>
        Private myMonth As String = ""

        ''' <summary>稼働日設定リスト</summary>
        Private myWorkingDaySettingList As New CWorkingDaySettingCollection


        ''' <summary>年</summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        ''' <summary>月</summary>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        ''' <summary>稼働日設定リスト</summary>
        Public Property WorkingDaySettingList() As CWorkingDaySettingCollection
            Get
                Return myWorkingDaySettingList
            End Get
            Set(ByVal value As CWorkingDaySettingCollection)
                myWorkingDaySettingList = value
            End Set
        End Property


        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CWorkingDaySetting
            ' Year and Month are copied as they are, and the collection goes through its own Copy
            ' instead of sharing the reference, so WorkingDaySettingList must not be Nothing here.
            Dim objInstance As New CWorkingDaySetting
            With objInstance
                .Year = Me.Year
                .Month = Me.Month
                .WorkingDaySettingList = Me.WorkingDaySettingList.Copy
            End With
            Return objInstance
        End Function


        ''' <summary>
        ''' 内容が等しいかをチェックする
        ''' </summary>
        ''' <param name="objInfo">対象</param>
        ''' <returns>
        '''   true  = 等しい
        '''   false = 等しくない
        ''' </returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
            ' Compares Year, then Month, then the list, stopping at the first difference; the text
            ' compare is ordinal, so a Month of "4" and one of "04" count as different. objInfo
            ' and this instance's fields must not be Nothing, because each step calls a method on
            ' them.
            With objInfo
                If Me.Year.Equals(.Year) = False Then
                    Return False
                ElseIf Me.Month.Equals(.Month) = False Then
                    Return False
                ElseIf Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) = False Then
                    Return False
                End If
            End With
            ' Reached only when all three parts match.
            Return True
        End Function

    End Class
End Namespace
