' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its device data is V6.1.3's.
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
#End If

Namespace GUI.MdiChild.AdminSetting.UserControl
    ''' <summary>
    ''' A time range switched on or off by a check box: one day of the weekly timer (its ON time, then
    ''' its OFF time) or the lunch-time power off (its OFF time, then its ON time: the OFF start and
    ''' end). DataChanged is raised when the user changes the check or a time.
    ''' </summary>
    Public Class UCtlAdminCheckTimeRange
        Inherits System.Windows.Forms.UserControl

        Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Friend WithEvents chkData_Acs As New CheckBox With {.Name = "chkData_Acs", .Left = 16, .Top = 8, .Width = 460}
        Private lblOnTime_Acs As New Label With {.Left = 40, .Top = 38, .Width = 60}
        Friend WithEvents numOnHour As New NumericUpDown With {.Name = "numOnHour", .Left = 100, .Top = 36, .Width = 50, .Maximum = 23}
        Friend WithEvents numOnMinute As New NumericUpDown With {.Name = "numOnMinute", .Left = 156, .Top = 36, .Width = 50, .Maximum = 59}
        Private lblOffTime_Acs As New Label With {.Left = 40, .Top = 68, .Width = 60}
        Friend WithEvents numOffHour As New NumericUpDown With {.Name = "numOffHour", .Left = 100, .Top = 66, .Width = 50, .Maximum = 23}
        Friend WithEvents numOffMinute As New NumericUpDown With {.Name = "numOffMinute", .Left = 156, .Top = 66, .Width = 50, .Maximum = 59}
        Private lblDetail As New Label With {.Left = 40, .Top = 100, .Width = 440, .Height = 60}
        ''' <summary>The day as SetData showed it, which GetData tells an edit from.</summary>
        Private myInitWeeklyTimerSetting As CWeeklyTimerSetting

        Public Sub New()
            Me.Controls.AddRange(New Control() {chkData_Acs, lblOnTime_Acs, numOnHour, numOnMinute, lblOffTime_Acs, numOffHour, numOffMinute, lblDetail})
        End Sub

        Public Property CheckText() As String
            Get
                Return chkData_Acs.Text
            End Get
            Set(ByVal Value As String)
                chkData_Acs.Text = Value
            End Set
        End Property

        Public Property TitleOnTime() As String
            Get
                Return lblOnTime_Acs.Text
            End Get
            Set(ByVal Value As String)
                lblOnTime_Acs.Text = Value
            End Set
        End Property

        Public Property TitleOffTime() As String
            Get
                Return lblOffTime_Acs.Text
            End Get
            Set(ByVal Value As String)
                lblOffTime_Acs.Text = Value
            End Set
        End Property

        Public Property HelpText() As String
            Get
                Return lblDetail.Text
            End Get
            Set(ByVal Value As String)
                lblDetail.Text = Value
            End Set
        End Property

        ''' <summary>The lunch-time power off: from its OffTime until its OnTime.</summary>
        Public Sub SetData(ByVal _LunchTime As CLunchTime)
            Show(_LunchTime.IsEnable, _LunchTime.OffTime, _LunchTime.OnTime)
        End Sub

        ''' <summary>One day of the weekly timer; the day first shown stays the one GetData compares with (a template applied later shows other days).</summary>
        Public Sub SetData(ByVal _WeeklyTimerSetting As CWeeklyTimerSetting)
            If myInitWeeklyTimerSetting Is Nothing Then myInitWeeklyTimerSetting = _WeeklyTimerSetting.Copy()
            Show(_WeeklyTimerSetting.IsEnable, _WeeklyTimerSetting.OnTime, _WeeklyTimerSetting.OffTime)
        End Sub

        Public Sub GetData(ByRef _LunchTime As CLunchTime)
            _LunchTime.IsEnable = chkData_Acs.Checked
            Take(_LunchTime.OffTime, _LunchTime.OnTime)
        End Sub

        ''' <summary>The day, flagged edited (IsEditFlag, which the write sends) when it differs from the one SetData first showed.</summary>
        Public Sub GetData(ByRef _WeeklyTimerSetting As CWeeklyTimerSetting)
            _WeeklyTimerSetting.IsEnable = chkData_Acs.Checked
            Take(_WeeklyTimerSetting.OnTime, _WeeklyTimerSetting.OffTime)
            _WeeklyTimerSetting.IsEditFlag = Not _WeeklyTimerSetting.Equals(myInitWeeklyTimerSetting)
        End Sub

        ''' <summary>Shows the check and the two times: objFirst in the first row (TitleOnTime), objSecond in the second.</summary>
        Private Overloads Sub Show(ByVal blnEnable As Boolean, ByVal objFirst As CCommonTimeAccessValue, ByVal objSecond As CCommonTimeAccessValue)
            chkData_Acs.Checked = blnEnable
            numOnHour.Value = Val(objFirst.Hour)
            numOnMinute.Value = Val(objFirst.Minute)
            numOffHour.Value = Val(objSecond.Hour)
            numOffMinute.Value = Val(objSecond.Minute)
        End Sub

        Private Sub Take(ByVal objFirst As CCommonTimeAccessValue, ByVal objSecond As CCommonTimeAccessValue)
            objFirst.Hour = Typed(numOnHour).ToString()
            objFirst.Minute = Typed(numOnMinute).ToString()
            objSecond.Hour = Typed(numOffHour).ToString()
            objSecond.Minute = Typed(numOffMinute).ToString()
        End Sub

        ''' <summary>
        ''' The number a time box shows, within its range: Mono's box can keep its Value from an edit
        ''' before when one typed change follows another, while its text shows the new one.
        ''' </summary>
        Private Shared Function Typed(ByVal num As NumericUpDown) As Decimal
            Return Math.Min(num.Maximum, Math.Max(num.Minimum, CDec(Val(num.Text))))
        End Function

        Private Sub Data_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles chkData_Acs.CheckedChanged, numOnHour.TextChanged, numOnMinute.TextChanged, numOffHour.TextChanged, numOffMinute.TextChanged
            RaiseEvent DataChanged(Me, e)
        End Sub

    End Class
End Namespace
