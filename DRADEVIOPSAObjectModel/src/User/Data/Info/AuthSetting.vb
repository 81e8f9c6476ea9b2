Namespace User.Data.Info

    ''' <summary>Authentication and account track settings of a device.</summary>
    Public Class AuthSetting
        Public Property CommonMode As New Parameter.CAuthCommonMode
        Public Property AuthMode As New Parameter.CAuthMode
        Public Property TrackMode As New Parameter.CTrackMode
    End Class

End Namespace
