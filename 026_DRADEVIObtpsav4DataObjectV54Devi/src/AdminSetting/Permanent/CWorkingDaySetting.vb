' Holds the working-day entries for one year and month, both kept as strings, together with a
' collection of per-day settings. Copy carries over the two strings and passes the collection
' through its own Copy. Equals compares year, then month, then the collection, stopping at the
' first mismatch. Nothing here parses or range-checks the year or month, so any text is stored and
' compared as it is.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CWorkingDaySetting

#Region "Member Variable"
        ''' <summary>
        ''' Both default to "", so two fresh instances compare equal on these fields. Because the
        ''' comparison is by string, "2" and "02" count as different months.
        ''' </summary>
        Private myYear As String = ""
        Private myMonth As String = ""
        Private myWorkingDaySettingList As New CWorkingDaySettingCollection
#End Region

#Region "Property"
        '----------------------------------------------------------------------------------------------------
        '　機能：Year
        '----------------------------------------------------------------------------------------------------
        Public Property Year() As String
            Get
                Return Me.myYear
            End Get
            Set(ByVal Value As String)
                Me.myYear = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：Month
        '----------------------------------------------------------------------------------------------------
        Public Property Month() As String
            Get
                Return Me.myMonth
            End Get
            Set(ByVal Value As String)
                Me.myMonth = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：WorkingDaySettingList
        '----------------------------------------------------------------------------------------------------
        Public Property WorkingDaySettingList() As CWorkingDaySettingCollection
            Get
                Return Me.myWorkingDaySettingList
            End Get
            Set(ByVal Value As CWorkingDaySettingCollection)
                Me.myWorkingDaySettingList = Value
            End Set
        End Property
#End Region

#Region "IClone"
        '----------------------------------------------------------------------------------------------------
        '　機能：Copy
        '----------------------------------------------------------------------------------------------------
        Public Function Copy() As CWorkingDaySetting
            Dim dest As New CWorkingDaySetting

            With dest
                .Year = Me.Year
                .Month = Me.Month
                ' The collection goes through its own Copy, so how far the copy is independent of
                ' this instance depends on that method.
                .WorkingDaySettingList = Me.WorkingDaySettingList.Copy
            End With

            Return dest
        End Function

        '----------------------------------------------------------------------------------------------------
        '　機能：Equals
        '----------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
            ' objInfo and this instance's members must not be Nothing. Collection equality is
            ' decided by WorkingDaySettingList.Equals, under whatever rules that collection
            ' applies.
            With objInfo

                If Me.Year.Equals(.Year) = False Then
                    Return False
                End If
                If Me.Month.Equals(.Month) = False Then
                    Return False
                End If
                If Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) = False Then
                    Return False
                End If

            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
