Namespace User.Data.Info

    ''' <summary>
    ''' One user of the first-version authentication data: settings and usage counters. Flags and
    ''' limits are held as the text "True" or "False", counts and limits as number text.
    ''' </summary>
    Public Class UserInfo
        Public Property EditFlag As Common.CEnumDefine.EDirtyFlag = Common.CEnumDefine.EDirtyFlag.Empty
        Public Property UserSetting As New Parameter.CUserSetting
        Public Property AuthCounter As New Parameter.CAuthCounter
        ''' <summary>True when the device is to clear the counters</summary>
        Public Property ClearCounterFlag As Boolean
    End Class

    ''' <summary>One account track: settings and usage counters.</summary>
    Public Class TrackInfo
        Public Property EditFlag As Common.CEnumDefine.EDirtyFlag = Common.CEnumDefine.EDirtyFlag.Empty
        Public Property TrackSetting As New Parameter.CTrackSetting
        Public Property TrackCounter As New Parameter.CTrackCounter
        Public Property ClearCounterFlag As Boolean
    End Class

End Namespace
