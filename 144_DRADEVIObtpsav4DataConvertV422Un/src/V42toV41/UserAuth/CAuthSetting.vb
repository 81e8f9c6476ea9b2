' Converts V42 user authentication objects into the V41 model aliased as Vb. These are the
' authentication setting with its Active Directory domain info, and track information with its
' track-setting, type-counter and size-counter parameters. Both classes are stateless: their
' shared functions forward the arguments to the same-named functions under UnityToUnity's
' V42toV41.UserAuth namespace and return those results unchanged.
Imports Vb = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V42toV41.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef, so the delegated conversion may return a new V41 object through it as well as
    ''' through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Takes only the source and returns whatever V41 domain info the delegate builds.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.UserAuth.CAuthSetting.ConvertList(source)
    End Function
End Class
End Namespace

Namespace V42toV41.UserAuth
''' <summary>
''' A V42-to-V41 track converter with the same shape as the V42toV40 CTrack, but its results are V41
''' types.
''' </summary>
Public Class CTrack


#Region "管理者認証"
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection) As Vb.Device.UserAuth.CTrackInfoCollection

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.UserAuth.CTrack.CreateCollection(sourceList)

    End Function

    ''' <summary>
    ''' destList is ByRef, so the caller's collection may be replaced as well as filled;
    ''' intStartIndex and the Integer result pass through unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                   ByRef destList As Vb.Device.UserAuth.CTrackInfoCollection, _
                                   ByVal intStartIndex As Integer) As Integer

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' dest is ByVal here, unlike the parameter converters below, so only the returned object
    ''' carries the delegate's result back.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, _
                                        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo) As Vb.Device.UserAuth.CTrackInfo

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.UserAuth.CTrack.ConvertItem(source, dest)

    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As Vb.Device.UserAuth.Parameter.CTrackSetting

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)

    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As Vb.Device.UserAuth.Parameter.CTypeCounter

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As Vb.Device.UserAuth.Parameter.CSizeCounter

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)

    End Function
#End Region

End Class
End Namespace
