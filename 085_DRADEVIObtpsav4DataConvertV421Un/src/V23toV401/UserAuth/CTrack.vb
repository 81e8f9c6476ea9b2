' Converts V23 track data to V401: whole track info collections, moves of a collection into an
' existing list, single track items, and the track setting, type counter and size counter
' parameter objects. Every method is Shared and passes its arguments straight to the same-named
' method of DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack, returning that result, so all
' the conversion rules live there. Nothing is kept between calls, so the methods can be used in
' any order.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV401.UserAuth
    ''' <summary>
    ''' gbItq
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

#Region "gbIWFNg"

        ''' <summary>
        ''' gbIWFNg
        ''' </summary>
        ''' <param name="sourceList">񎟃Rgbg̃IuWFNg</param>
        ''' <returns>IuWFNgAnull̏ꍇ͓Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DataObjectV401.Device.UserAuth.CTrackInfoCollection

            ' The V23 collection is converted in one step. Whatever that converter does with a
            ' Nothing sourceList is what the caller receives.
            Dim work_Collection As DataObjectV401.Device.UserAuth.CTrackInfoCollection = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.CreateCollection(sourceList)

            Return work_Collection


        End Function

#End Region

#Region "gbg̈ړ"

        ''' <summary>
        ''' R~O(_[WbN)ɂcsgbgȉ̈ړ
        ''' </summary>
        ''' <param name="sourceList">񎟃I\[X̃gbggbIuWFNg</param>
        ''' <param name="destList">ŌcsgbggbIuWFNg</param>
        ''' <param name="intStartIndex">X^[gCfbNX</param>
        ''' <returns>sԍ</returns>
        ''' <remarks>ũٰ݃~Rݒ肷ׁAڍsԍԂB</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef and intStartIndex is forwarded unchanged. Where items are placed
            ' and what the returned integer holds are both decided by the V401 MoveCollection.
            MoveCollection = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

            Return MoveCollection
        End Function

#End Region

#Region "gbIuWFNgi[Ex[X݂̂j"

        ''' <summary>
        ''' gbIuWFNgϊ@i[Ex[X݂̂j
        ''' </summary>
        ''' <param name="source">񎟃II[U[</param>
        ''' <param name="dest">Ńp[^/param>
        ''' <returns>IuWFNg</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV401.Device.UserAuth.CTrackInfo) As DataObjectV401.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, unlike the Dest parameters elsewhere in this class. A
            ' reassignment of dest inside the converter cannot reach the caller's variable, so the
            ' converted item arrives through the return value.
            Dim ConvertUser As DataObjectV401.Device.UserAuth.CTrackInfo = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertItem(source, dest)

            Return ConvertUser
        End Function

#End Region

#Region "gbݒ"

        ''' <summary>
        ''' gbݒphIuWFNg
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal Source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef Dest As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting

            ' The track setting parameter is converted with the caller's Dest, taken ByRef. The
            ' V401 converter's result is returned unchanged.
            Dim ConvertWork As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertTrackSetting(Source, Dest)

            Return ConvertWork
        End Function

#End Region

#Region "ʎgpʃJEg̐ݒagbgj"
        ''' <summary>
        ''' ʎgpʂ̐ݒf[^̃R[hϊ
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal Source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef Dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

            ' CTypeCounter goes to the CTrack converter's ConvertTypeCounter. CUser has a method
            ' with the same signature that forwards to the CUser converter instead.
            Dim ConvertWork As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertTypeCounter(Source, Dest)

            Return ConvertWork
        End Function
#End Region

#Region "pJE^[̗"
        ''' <summary>
        ''' pJE^[öꗗݒ
        ''' </summary>
        ''' <param name="Source">񎟃I[U[</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal Source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef Dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

            ' CSizeCounter follows the same pattern, so changing how track size counters convert
            ' means changing the V401 CTrack converter, not this class.
            Dim ConvertWork As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertSizeCounter(Source, Dest)

            Return ConvertWork
        End Function
#End Region
    End Class
End Namespace
