' Settings of one user and of one account track. Both keep a total print switch (LimitOn) whose
' number lives in TotalPrint, plus black-and-white and colour CPrintLimit objects. CUserSetting
' adds function, box and notification settings. All nested objects are created with their owner,
' and every value is held as text.
Namespace User.Data.Info.Parameter

    ''' <summary>Settings of one user.</summary>
    Public Class CUserSetting
        Public Property AuthNo As String = ""
        Public Property Entry As String = ""
        Public Property AuthUserType As String = ""
        Public Property UserName As String = ""
        Public Property Password As String = ""
        ''' <summary>
        ''' The user refers to its account track by these two text values.
        ''' </summary>
        Public Property TrackID As String = ""
        Public Property TrackName As String = ""
        ''' <summary>Total print limit switch; its value is in TotalPrint</summary>
        Public Property LimitOn As String = ""
        Public Property FunctionLimit As New CFunctionLimit
        Public Property BoxLimit As New CBoxLimit
        Public Property Notification As New CNotification
        Public Property TotalPrint As New CTotalPrint
        ''' <summary>
        ''' Black-and-white and colour each have their own CPrintLimit, each with its own switch,
        ''' apart from the total switch LimitOn above.
        ''' </summary>
        Public Property BwPrint As New CPrintLimit
        Public Property ColorPrint As New CPrintLimit
    End Class

    ''' <summary>Settings of one account track.</summary>
    Public Class CTrackSetting
        Public Property TrackID As String = ""
        Public Property Entry As String = ""
        Public Property TrackName As String = ""
        Public Property TrackInfo As String = ""
        Public Property TrackPassword As String = ""
        ''' <summary>Total print limit switch; its value is in TotalPrint</summary>
        Public Property LimitOn As String = ""
        Public Property TotalPrint As New CTotalPrint
        Public Property BwPrint As New CPrintLimit
        Public Property ColorPrint As New CPrintLimit
    End Class

    ''' <summary>Functions the user may use.</summary>
    Public Class CFunctionLimit
        Public Property EnablePrint As String = ""
        Public Property EnableScan As String = ""
        Public Property EnableCopy As String = ""
        Public Property EnableFaxSend As String = ""
        Public Property EnableBox As String = ""
    End Class

    Public Class CBoxLimit
        Public Property Capability As String = ""
        Public Property NumberLimit As String = ""
        Public Property FileLimit As String = ""
    End Class

    Public Class CNotification
        Public Property UserMailAddress As String = ""
        Public Property PrintDone As String = ""
        Public Property Pause As String = ""
        Public Property Send As String = ""
    End Class

    Public Class CTotalPrint
        ''' <summary>
        ''' Only the number is kept here; whether it applies is read from the owning setting's
        ''' LimitOn.
        ''' </summary>
        Public Property Limit As String = ""
    End Class

    ''' <summary>Monochrome or colour print limit.</summary>
    Public Class CPrintLimit
        ''' <summary>
        ''' Unlike CTotalPrint, a CPrintLimit carries its own switch next to its Print and Limit
        ''' values.
        ''' </summary>
        Public Property LimitOn As String = ""
        Public Property Print As String = ""
        Public Property Limit As String = ""
    End Class

End Namespace
