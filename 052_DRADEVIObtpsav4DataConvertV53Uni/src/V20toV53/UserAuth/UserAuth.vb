' Converts user authentication data from the v2 model to V53. CAuthSetting covers authentication
' settings and Active Directory domain info, and CTrack covers track info collections, single
' track entries and the track, type and size counter settings. Every method chains three
' converters in order, V20toV23, V23toV30 and V30toV53, with each result feeding the next step.
' Only the final step sees the caller's dest, destList, start index or IsMonochrome; the earlier
' steps get Nothing as dest or no destination at all. Neither class keeps state.
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53
Namespace V20toV53.UserAuth
Public Class CAuthSetting
#Region "CAuthSetting 認証設定上記以外の項目を変換します。"
  ''' <summary>
  ''' IsMonochrome reaches only the V30toV53 step; the v2 and V23 converters are given just the
  ''' source and Nothing.
  ''' </summary>
  Public Overloads  Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
    Dim val As v3.DataObjectV30.Device.UserAuth.CAuthSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)

    Return v4.DataConvertV53.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(val, dest, IsMonochrome)
  End Function 'sourceからdestにコピーする。

#End Region

#Region "CActiveDirectoryDomainInfo"
  ''' <summary>
  ''' Despite its name, this takes and returns one domain info object rather than a list; the ByRef
  ''' dest goes only to the last step.
  ''' </summary>
  Public Overloads  Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    Dim val As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing)

    Return v4.DataConvertV53.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(val, dest)
  End Function
#End Region'ActiveDirectory情報（ドメイン情報）の変換

End Class

Public Class CTrack

#Region "Create/Move/Convert"
  ''' <summary>
  ''' A fresh collection is created at each version step in turn, and no destination list is
  ''' involved anywhere in the chain.
  ''' </summary>
  Overloads Public shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
    Return  v4.DataConvertV53.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
  End Function
  Overloads Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
    ' The source is first made into a V30 collection by the two earlier CreateCollection steps.
    ' Only the final step moves it into destList from intStartIndex, and its Integer result is
    ' returned unchanged.
    Return v4.DataConvertV53.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
  End Function
  ''' <summary>
  ''' Unlike the other converters, dest is ByVal here, so an object the final step assigns to it is
  ''' not seen by the caller; rely on the returned value.
  ''' </summary>
  Overloads Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV53.Device.UserAuth.CTrackInfo) As v4.DataObjectV53.Device.UserAuth.CTrackInfo
    Return v4.DataConvertV53.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
  End Function
#End Region

#Region "Convert Track Setting"
  Overloads Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
    ' The V30 intermediate comes from the V23toV30 step, fed by the V20toV23 result, and neither
    ' step sees the caller's dest.
    Dim val As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

    Return v4.DataConvertV53.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(val, dest)
  End Function
  ''' <summary>
  ''' The type counter uses the same chain, and the ByRef dest is forwarded only to the V30toV53
  ''' step.
  ''' </summary>
  Overloads Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
    Dim val As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

    Return v4.DataConvertV53.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(val, dest)
  End Function
  ''' <summary>
  ''' The size counter is converted exactly like the type counter, with dest reaching only the last
  ''' step.
  ''' </summary>
  Overloads Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
    Dim val As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

    Return v4.DataConvertV53.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(val, dest)
  End Function
#End Region

End Class
End Namespace
