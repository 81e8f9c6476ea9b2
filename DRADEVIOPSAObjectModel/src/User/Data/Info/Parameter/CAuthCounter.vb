' Usage counters of one user (CAuthCounter) and of one account track (CTrackCounter). Both take
' the same set of per-function counters from CUsageCounter. Every count is held as number text.
' CColorCounter nests one CSizeCounter inside another, so a single colour counter carries two sets
' of counts. Each nested counter object is created with its owner, so a new counter has no Nothing
' member to check.
Namespace User.Data.Info.Parameter

    ''' <summary>Usage counters of one user.</summary>
    Public Class CAuthCounter
        Inherits CUsageCounter
        Public Property AuthNo As String = ""
        Public Property AuthUserType As String = ""
        Public Property Entry As String = ""
    End Class

    ''' <summary>Usage counters of one account track.</summary>
    Public Class CTrackCounter
        Inherits CUsageCounter
        Public Property TrackID As String = ""
    End Class

    ''' <summary>Counters by function, as number text.</summary>
    Public MustInherit Class CUsageCounter
        ''' <summary>
        ''' Total, copy and print share the CColorCounter shape, while scan, fax and other counts
        ''' each have a smaller class of their own.
        ''' </summary>
        Public Property TotalCounterInfo As New CColorCounter
        Public Property CopyCounterInfo As New CColorCounter
        Public Property PrintCounterInfo As New CColorCounter
        Public Property ScanCounterInfo As New CScanCounter
        Public Property FaxCounterInfo As New CFaxCounter
        Public Property OtherCounterInfo As New COtherCounter
    End Class

    ''' <summary>Pages by colour, with the large-size pages apart.</summary>
    Public Class CColorCounter
        Inherits CSizeCounter
        ''' <summary>
        ''' A second, separate CSizeCounter for the large-size pages. The inherited six counts and
        ''' these six are kept side by side.
        ''' </summary>
        Public Property LargeSizeCounterInfo As New CSizeCounter
    End Class

    Public Class CSizeCounter
        ''' <summary>
        ''' Each count starts as the empty string rather than "0", so code that parses these values
        ''' meets "" on anything never filled in.
        ''' </summary>
        Public Property BwCounter As String = ""
        Public Property FullColorCounter As String = ""
        Public Property MonoColorCounter As String = ""
        Public Property BiColorCounter As String = ""
        Public Property DuplexCounter As String = ""
        Public Property TotalCounter As String = ""
    End Class

    Public Class CScanCounter
        Public Property ScanCounter As String = ""
        Public Property LargeSizeScanCounter As String = ""
        Public Property PrintCounter As String = ""
        Public Property LargeSizePrintCounter As String = ""
    End Class

    Public Class CFaxCounter
        Public Property FaxSendCounter As String = ""
    End Class

    Public Class COtherCounter
        Public Property DocumentCounter As String = ""
        Public Property PaperCounter As String = ""
    End Class

End Namespace
