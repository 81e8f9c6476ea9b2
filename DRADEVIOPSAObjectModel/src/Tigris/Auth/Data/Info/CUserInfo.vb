Namespace Tigris.Auth.Data.Info

    ''' <summary>One Tigris user account: name, password and e-mail address.</summary>
    Public Class CUserInfo
        Public Property EditFlag As Global.DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag = Global.DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Empty
        Public Property UserName As String = ""
        Public Property UserPassword As String = ""
        Public Property EMail As String = ""

        ''' <summary>Clears the account's values; the edit flag stays.</summary>
        Public Sub SetDefault()
            UserName = ""
            UserPassword = ""
            EMail = ""
        End Sub
    End Class

    ''' <summary>One Tigris account track: name, password and print allowance ("0": none).</summary>
    Public Class CTrackInfo
        Public Property EditFlag As Global.DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag = Global.DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Empty
        Public Property TrackName As String = ""
        Public Property TrackPassword As String = ""
        Public Property MaxAllowance As String = "0"

        ''' <summary>Clears the track's values; the edit flag stays.</summary>
        Public Sub SetDefault()
            TrackName = ""
            TrackPassword = ""
            MaxAllowance = "0"
        End Sub
    End Class

End Namespace
