' Holds a year and a month as text along with a collection of working day entries. Copy duplicates
' the two strings and takes the collection from its own Copy. Equals treats two instances as equal
' only when year, month and collection all match, checked in that order.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CWorkingDaySetting
        ''' <summary>
        ''' Year and Month are plain strings with no range or format check, so "4" and "04" are
        ''' different values for Equals.
        ''' </summary>
        Private myYear As String = ""
        Private myMonth As String = ""
        Private myWorkingDaySettingList As CWorkingDaySettingCollection = New CWorkingDaySettingCollection

        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        Public Property WorkingDaySettingList() As CWorkingDaySettingCollection
            Get
                Return myWorkingDaySettingList
            End Get
            Set(ByVal value As CWorkingDaySettingCollection)
                myWorkingDaySettingList = value
            End Set
        End Property

        Public Function Copy() As CWorkingDaySetting
            Dim objCopy As CWorkingDaySetting

            objCopy = New CWorkingDaySetting

            With objCopy
                .Year = Me.Year
                .Month = Me.Month
                .WorkingDaySettingList = Me.WorkingDaySettingList.Copy
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
            With objInfo
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                ' Collection equality is decided entirely by the collection's own Equals, reached
                ' only when Year and Month already match.
                If Not Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
