Namespace Utility
    Public Class CConst

        Public Shared MFP_FILE_EXT As String = "bin"
        ''' <summary>
        ''' Keep the *.bin pattern in step with MFP_FILE_EXT.
        ''' </summary>
        Public Shared MFP_FILE_FILTER As String = "MFP Backup File (*.bin)|*.bin"

        ''' <summary>
        ''' The item numbers of the list columns (CListColumn.ItemNo), which the pages' GetItemData
        ''' reads in column order: 0 the status, 1 the number or first value, 2 the name.
        ''' </summary>
        Public Enum COLUMN_CASE
            STATUS = 0
            NO = 1
            CONTENT_NAME = 2
            SUBJECT_NAME = 2
            PAGE_NAME = 2
            RUN_STATUS = 0
            RUN_DAY = 1
            RUN_WEEK_DAY = 2
        End Enum

        ''' <summary>
        ''' The setting controls of an admin page, one row each in its setting list; a member's name
        ''' is the name of its control on the page (the weekly timer's).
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
