' Holds one set of fourteen usage counters as strings and lets a caller compare two sets or clone
' one. Values are never parsed here, so equality is textual, and any numeric meaning is up to the
' code that fills and reads them. CTrackInfo and CUserInfo each own one instance and clone it
' through Copy when they are themselves copied.
Namespace Auth.Data.Info

    ' -----------------------------------------------------
    ' カウンタクラス
    ' -----------------------------------------------------
    Public Class CCounters

        ' 全カウントの合計
        Public TotalCounter As String

        ' 全Large部分のカウント
        Public TotalLargeCounter As String

        ' コピー
        Public CopyCounter As String

        ' コピーLarge
        Public CopyLargeCounter As String

        ' Print
        Public PrintCounter As String

        ' PrintLarge
        Public PrintLargeCounter As String

        ' Scan/Fax
        Public ScanFaxCounter As String

        ' Scan/FaxLarge
        Public ScanFaxLargeCounter As String

        ' 読込(Read)
        Public ScanFaxReadCounter As String

        ' Large読込(Large Read)
        Public ScanFaxReadLargeCounter As String

        ' Faxセンド
        Public FaxSendCounter As String

        ' メールセンド
        Public MailSendCounter As String

        ' 原稿
        Public OriginalCounter As String

        ' 用紙
        Public PaperCounter As String

        ' ----------------------------------------------
        ' 同一データかチェック
        ' ----------------------------------------------
        Public Function Equals(ByVal objCounters As CCounters) As Boolean

            ' All fourteen counters are compared as text and the first mismatch returns False. So
            ' "0" and "00" differ, while Nothing and "" match under VB string comparison. A
            ' Nothing argument throws NullReferenceException.
            With objCounters
                ' TotalCounter and TotalLargeCounter are compared as stored values; nothing here
                ' checks them against the sum of the other counters.
                If .TotalCounter <> Me.TotalCounter Then
                    Return False
                End If

                If .TotalLargeCounter <> Me.TotalLargeCounter Then
                    Return False
                End If

                If .CopyCounter <> Me.CopyCounter Then
                    Return False
                End If

                If .CopyLargeCounter <> Me.CopyLargeCounter Then
                    Return False
                End If

                If .PrintCounter <> Me.PrintCounter Then
                    Return False
                End If

                If .PrintLargeCounter <> Me.PrintLargeCounter Then
                    Return False
                End If

                If .ScanFaxCounter <> Me.ScanFaxCounter Then
                    Return False
                End If

                If .ScanFaxLargeCounter <> Me.ScanFaxLargeCounter Then
                    Return False
                End If

                If .ScanFaxReadCounter <> Me.ScanFaxReadCounter Then
                    Return False
                End If

                If .ScanFaxReadLargeCounter <> Me.ScanFaxReadLargeCounter Then
                    Return False
                End If

                If .FaxSendCounter <> Me.FaxSendCounter Then
                    Return False
                End If

                If .MailSendCounter <> Me.MailSendCounter Then
                    Return False
                End If

                If .OriginalCounter <> Me.OriginalCounter Then
                    Return False
                End If

                If .PaperCounter <> Me.PaperCounter Then
                    Return False
                End If
            End With

            Return True

        End Function

        ' ----------------------------------------------
        ' データコピー
        ' ----------------------------------------------
        Public Function Copy() As CCounters
            ' Builds a new instance and assigns all fourteen fields. The owners' Copy methods
            ' therefore get a CCounters object separate from the source's, so in-place writes such
            ' as CTrackInfoDefault's reset don't reach the clone.
            Dim objCounters As New CCounters
            With objCounters
                .TotalCounter = Me.TotalCounter
                .TotalLargeCounter = Me.TotalLargeCounter
                .CopyCounter = Me.CopyCounter
                .CopyLargeCounter = Me.CopyLargeCounter
                .PrintCounter = Me.PrintCounter
                .PrintLargeCounter = Me.PrintLargeCounter
                .ScanFaxCounter = Me.ScanFaxCounter
                .ScanFaxLargeCounter = Me.ScanFaxLargeCounter
                .ScanFaxReadCounter = Me.ScanFaxReadCounter
                .ScanFaxReadLargeCounter = Me.ScanFaxReadLargeCounter
                .FaxSendCounter = Me.FaxSendCounter
                .MailSendCounter = Me.MailSendCounter
                .OriginalCounter = Me.OriginalCounter
                .PaperCounter = Me.PaperCounter
            End With
            Return objCounters

        End Function

    End Class

End Namespace
