' Builds XML text for the counters of one authenticated user and of one track, for use as message
' bodies. Each function writes an identity header, then four lists in a fixed order: total, copy,
' print and scan-fax. Each list is an ArraySize element followed by one Counter element per entry,
' holding Type and Count. The two functions have the same shape and differ only in the source
' object and in the root, identity and type elements, so a layout change in one usually needs the
' same change in the other. Values go into the text as they are, so callers must supply text that
' is already valid element content.
Imports DRADEVIO.bt.psa.v4.Utility.CStringUtility
Imports DRADEVIO.bt.psa.v4.Utility.CXmlUtility

Imports DRADEVIO.bt.psa.v4.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Reads userCnt.AuthUserSetting.AuthNo and the four lists of userCnt.AuthCounter, so none
        ''' of them may be Nothing. UserType is always the literal User. Example: two total counters
        ''' and three empty lists give &lt;TotalCounterList&gt;&lt;ArraySize&gt;2&lt;/ArraySize&gt;
        ''' followed by two Counter elements. Each other list becomes only its own tags around
        ''' &lt;ArraySize&gt;0&lt;/ArraySize&gt;.
        ''' </summary>
        Public Shared Function GetUserCounter(ByVal userCnt As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo) As String

            Dim Result As String = ""
            Result = "<AuthCounter>"
            Result += "<AuthNo>" + userCnt.AuthUserSetting.AuthNo + "</AuthNo>"
            Result += "<UserType>" + "User" + "</UserType>"

            Result += "<TotalCounterList>"
            ' ArraySize comes from the same Count that bounds the loop below, so it always equals
            ' the number of Counter elements written for this list.
            Result += "<ArraySize>" + userCnt.AuthCounter.TotalCounterList.Count.ToString + "</ArraySize>"

            ' The loop runs from 0 to Count - 1, so an empty list skips the body and writes no
            ' Counter element at all.
            For i As Integer = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1
                With userCnt.AuthCounter.TotalCounterList.Item(i)
                    Result += "<Counter>"
                    Result += "<Type>" + .CounterType + "</Type>"
                    Result += "<Count>" + .Count + "</Count>"
                    Result += "</Counter>"
                End With
            Next

            Result += "</TotalCounterList>"

            Result += "<CopyCounterList>"
            Result += "<ArraySize>" + userCnt.AuthCounter.CopyCounterList.Count.ToString + "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
                With userCnt.AuthCounter.CopyCounterList.Item(i)
                    Result += "<Counter>"
                    Result += "<Type>" + .CounterType + "</Type>"
                    Result += "<Count>" + .Count + "</Count>"
                    Result += "</Counter>"
                End With
            Next

            Result += "</CopyCounterList>"

            Result += "<PrintCounterList>"
            Result += "<ArraySize>" + userCnt.AuthCounter.PrintCounterList.Count.ToString + "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
                With userCnt.AuthCounter.PrintCounterList.Item(i)
                    Result += "<Counter>"
                    Result += "<Type>" + .CounterType + "</Type>"
                    Result += "<Count>" + .Count + "</Count>"
                    Result += "</Counter>"
                End With
            Next

            Result += "</PrintCounterList>"

            Result += "<ScanFaxCounterList>"
            Result += "<ArraySize>" + userCnt.AuthCounter.ScanFaxCounterList.Count.ToString + "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
                With userCnt.AuthCounter.ScanFaxCounterList.Item(i)
                    Result += "<Counter>"
                    Result += "<Type>" + .CounterType + "</Type>"
                    Result += "<Count>" + .Count + "</Count>"
                    Result += "</Counter>"
                End With
            Next

            Result += "</ScanFaxCounterList>"

            Result += "</AuthCounter>"

            Return Result
        End Function

        ''' <summary>
        ''' Has the same layout as GetUserCounter, with TrackCounter as the root, TrackID taken from
        ''' trackCnt.TrackSetting and TrackType fixed to Private. The four lists come from
        ''' trackCnt.TrackCounter in the same order, and none of these objects may be Nothing.
        ''' </summary>
        Public Shared Function GetTrackCounter(ByVal trackCnt As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo) As String

            Dim Result As String = ""
            Result = "<TrackCounter>"
            Result += "<TrackID>" + trackCnt.TrackSetting.TrackID + "</TrackID>"
            Result += "<TrackType>" + "Private" + "</TrackType>"

            Result += "<TotalCounterList>"
            Result += "<ArraySize>" + trackCnt.TrackCounter.TotalCounterList.Count.ToString + "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
                With trackCnt.TrackCounter.TotalCounterList.Item(i)
                    Result += "<Counter>"
                    Result += "<Type>" + .CounterType + "</Type>"
                    Result += "<Count>" + .Count + "</Count>"
                    Result += "</Counter>"
                End With
            Next

            Result += "</TotalCounterList>"

            Result += "<CopyCounterList>"
            Result += "<ArraySize>" + trackCnt.TrackCounter.CopyCounterList.Count.ToString + "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
                With trackCnt.TrackCounter.CopyCounterList.Item(i)
                    Result += "<Counter>"
                    Result += "<Type>" + .CounterType + "</Type>"
                    Result += "<Count>" + .Count + "</Count>"
                    Result += "</Counter>"
                End With
            Next

            Result += "</CopyCounterList>"

            Result += "<PrintCounterList>"
            Result += "<ArraySize>" + trackCnt.TrackCounter.PrintCounterList.Count.ToString + "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
                With trackCnt.TrackCounter.PrintCounterList.Item(i)
                    Result += "<Counter>"
                    Result += "<Type>" + .CounterType + "</Type>"
                    Result += "<Count>" + .Count + "</Count>"
                    Result += "</Counter>"
                End With
            Next

            Result += "</PrintCounterList>"

            Result += "<ScanFaxCounterList>"
            Result += "<ArraySize>" + trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString + "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
                With trackCnt.TrackCounter.ScanFaxCounterList.Item(i)
                    Result += "<Counter>"
                    Result += "<Type>" + .CounterType + "</Type>"
                    Result += "<Count>" + .Count + "</Count>"
                    Result += "</Counter>"
                End With
            Next

            Result += "</ScanFaxCounterList>"

            ' The closing root tag must be the last thing written. Anything appended after it
            ' would be a second top-level node, and the text would then no longer load as a single
            ' XML document.
            Result += "</TrackCounter>"

            Return Result
        End Function

    End Class
End Namespace
