Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322


Namespace V322toV32.UserAuth

    ''' <summary>
    ''' User list conversion from V322 to V32. Every method forwards to the method of the same name
    ''' in DataConvertV322's CUser, keeping its argument order.
    ''' </summary>
    Public Class CUser

#Region "Public method"

        ''' <summary>
        ''' Create the collection.
        ''' </summary>
        ''' <param name="sourceList">Source of the collection.</param>
        ''' <returns>Destination collection.</returns>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection _
            ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection

            ' Builds the destination collection in the delegate. The result for an empty or
            ' missing source is whatever the delegate returns.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CUser.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' Move the collection.
        ''' </summary>
        ''' <param name="sourceList">Source of the collection.</param>
        ''' <param name="destList">Destination of the collection.</param>
        ''' <param name="intStartIndex">Start index.</param>
        ''' <returns>Next start index if necessary.</returns>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef, so the delegate may replace the caller's collection. The returned
            ' value is the start index for the next batch.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert the item.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <param name="dest">Destination item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo, _
            ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo _
            ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo

            ' dest is ByVal here, so a new object assigned to it by the delegate is lost to the
            ' caller. Use the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Convert the AuthUserSetting.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <param name="dest">Destination item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting _
            ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so any replacement the delegate makes is visible to the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        ''' <summary>
        ''' Convert the TypeCounter.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <param name="dest">Destination item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter _
            ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            ' Same signature as CTrack.ConvertTypeCounter, but it routes to CUser's converter, not
            ' CTrack's.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' Convert the SizeCounter.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <param name="dest">Destination item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter _
            ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

#End Region

    End Class

End Namespace
