' Gives the user, track and authentication-server lists one icon scheme driven only by edit state.
' The edit-flag overload holds the whole mapping. The other overloads read EditFlag from their
' object and pass it on, and Items exposes the image list that the returned numbers point into.
Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlIconListAuth

    ''' <summary>The icons of the user and track lists.</summary>
    Public ReadOnly Property Items() As ImageList
        Get
            Return imgAuthSetting
        End Get
    End Property

    ''' <summary>
    ''' The icon of an entry by its edit state: 0 registered or empty, 1 added, 2 changed,
    ''' 3 deleted, 4 in error.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As Integer
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Return 1
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Return 2
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return 3
            ' The plain and duplicate error kinds share icon 4, so the list cannot tell them
            ' apart.
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return 4
        End Select
        ' Any flag not named above, such as an unchanged entry, ends here with 0, because the
        ' Select has no Case Else.
        Return 0
    End Function

    ''' <summary>
    ''' Track, user and server entries differ only in type, so each overload forwards its EditFlag.
    ''' For example, a Deleted user returns 3 like any other Deleted entry.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objTrackInfo As DataObjectV42.Device.UserAuth.CTrackInfo) As Integer
        Return GetImageIndex(objTrackInfo.EditFlag)
    End Function

    Public Shared Function GetImageIndex(ByVal objUserInfo As DataObjectV42.Device.UserAuth.CUserInfo) As Integer
        Return GetImageIndex(objUserInfo.EditFlag)
    End Function

    Public Shared Function GetImageIndex(ByVal objAuthenticationServerInfo As DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo) As Integer
        Return GetImageIndex(objAuthenticationServerInfo.EditFlag)
    End Function

End Class
End Namespace
