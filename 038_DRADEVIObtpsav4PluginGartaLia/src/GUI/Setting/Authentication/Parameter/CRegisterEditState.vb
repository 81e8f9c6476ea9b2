' Bundles the edit state for a track (CTrackEditState), a user (CUserEditState) and a
' CVisibleSetting in one object. Each part is created together with the instance and can be
' replaced through its property.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter
 ''' <summary>
 ''' 操作オブジェクトの集合を保持する
 ''' </summary>
 ''' <remarks></remarks>
Public Class CRegisterEditState
    ''' <summary>
    ''' Created with the instance, so each getter returns a usable object until a setter assigns
    ''' another.
    ''' </summary>
    Private myTrackEditState As New CTrackEditState
    Private myUserEditState As New CUserEditState
    Private myVisibleSetting As New CVisibleSetting
    ''' <summary>
    ''' Hot Folderの操作オブジェクトの集合を返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TrackEditState() As CTrackEditState
        Get
            Return myTrackEditState
        End Get
        Set(ByVal Value As CTrackEditState)
            myTrackEditState = Value
        End Set
    End Property
    ''' <summary>
    ''' ユーザーの操作オブジェクトの集合を返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UserEditState() As CUserEditState
        Get
            Return myUserEditState
        End Get
        Set(ByVal Value As CUserEditState)
            myUserEditState = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as the two properties above: returns or replaces the held CVisibleSetting.
    ''' </summary>
    Public Property VisibleSetting() As CVisibleSetting
        Get
            Return myVisibleSetting
        End Get
        Set(ByVal Value As CVisibleSetting)
            myVisibleSetting = Value
        End Set
    End Property
End Class
End Namespace
