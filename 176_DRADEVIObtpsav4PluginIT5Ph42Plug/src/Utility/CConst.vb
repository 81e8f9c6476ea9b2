Namespace Utility

    Public Class CConst

        ''' <summary>
        ''' No leading dot here; keep it matching the *.bin pattern in the filter.
        ''' </summary>
        Public Shared MFP_FILE_EXT As String = "bin"
        Public Shared MFP_FILE_FILTER As String = "MFP Backup File (*.bin)|*.bin"

        ''' <summary>
        ''' The setting controls of the admin pages, as the error list and the weekly timer page
        ''' name the item an error belongs to.
        ''' </summary>
        Public Enum TypeAdminSetting
            ctlWeeklyTimerEnable
            ctlAdminWeeklyTimerLearningSetting
            ctlWeeklyTimerSun
            ctlWeeklyTimerMon
            ctlWeeklyTimerTue
            ctlWeeklyTimerWed
            ctlWeeklyTimerThu
            ctlWeeklyTimerFri
            ctlWeeklyTimerSat
            ctlWeeklyTimerLunchTimeOff
            ctlWeeklyTimerOverTime
        End Enum

    End Class

End Namespace
