' Resets a CTrackInfo to its blank state in place: empty name and password, a limit of "0", every
' counter "0", NotRegistered edit state, not deleted, and status OK.
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.[Const].CConst

Namespace Auth.Default.Info

    Public Class CTrackInfoDefault

        Public Shared Sub CDefaultSetting(ByVal objTrackInfo As CTrackInfo)

            ' TrackNo and IsAppend are not touched, so a reset record keeps its number and its
            ' append state.
            With objTrackInfo
                .TrackName = ""
                .TrackPassword = ""
                .MaxAllowance = "0"
                ' The nested With writes into the existing Counters object rather than replacing
                ' it, so anything else holding that CCounters also sees the zeros. A Nothing
                ' Counters would throw NullReferenceException.
                With .Counters
                    .TotalCounter = "0"
                    .TotalLargeCounter = "0"
                    .CopyCounter = "0"
                    .CopyLargeCounter = "0"
                    .PrintCounter = "0"
                    .PrintLargeCounter = "0"
                    .ScanFaxCounter = "0"
                    .ScanFaxLargeCounter = "0"
                    .ScanFaxReadCounter = "0"
                    .ScanFaxReadLargeCounter = "0"
                    .FaxSendCounter = "0"
                    .MailSendCounter = "0"
                    .OriginalCounter = "0"
                    .PaperCounter = "0"
                End With

                .EditFlag = DRADEVIO.bt.psa.v3.PsaV1Plus.Common.CEnumDefine.EDirtyFlag.NotRegistered
                .IsDelete = False
                .DataStatus = EF_DATA_STATUS.OK
                .StatusResource = ""
            End With

        End Sub

    End Class

End Namespace
