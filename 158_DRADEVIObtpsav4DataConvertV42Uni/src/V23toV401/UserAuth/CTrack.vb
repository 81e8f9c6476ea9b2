' Converts V23 tracking data to the V401 model. This covers track-info collections, single
' entries, track settings, and type and size counters. Every method is a pass-through to the
' same-named method in DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack, with no V3.0
' intermediate and no state here. Collections are either built fresh with CreateCollection or
' merged into an existing list with MoveCollection at a caller-chosen start index.
Imports System.CodeDom.Compiler

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace V23toV401.UserAuth
    ''' <summary>
    ''' Userクラス             </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' バージョンＵＰ対応
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection
            ' A new V401 track collection is produced from the whole V23 list. No existing
            ' destination is involved.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' バージョンＵＰ対応
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Unlike CreateCollection, this fills the caller's existing destList by reference
            ' starting at intStartIndex. The returned integer is reported by the library
            ' unchanged.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報        </param>
        ''' <param name="dest">変換先ユーザ情報        </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, unlike the ByRef dest in the other single-item methods. If the
            ' library substitutes another object, the caller sees it only through the return
            ' value.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報        </param>
        ''' <param name="dest">変換先ユーザ情報        </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting
            ' The track setting parameter is converted on its own, with the caller's dest passed
            ' through by reference.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報        </param>
        ''' <param name="dest">変換先ユーザ情報        </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
            ' The type counter is converted by the library, which receives the caller's existing
            ' V401 counter.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報        </param>
        ''' <param name="dest">変換先ユーザ情報        </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter follows the same path, and the library's returned object is this
            ' method's result.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
