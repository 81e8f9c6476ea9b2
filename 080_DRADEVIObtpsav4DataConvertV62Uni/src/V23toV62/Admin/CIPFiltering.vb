Imports System
Imports System.IO
Imports Microsoft.VisualBasic
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter
Imports _myNS23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports _myNS30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Namespace V23toV62.Admin

    '/*----------------------------------------------------------------------------*/
    '/* FILE NAME   : CIPFiltering.vb                                              */
    '/*                                                               .NET 2010/12/15*/
    '/* DESCRIPTION                                                                */
    '/* 機 能   :  IP Filterその他の変換                                           */
    '/*----------------------------------------------------------------------------*/

    Public Class CIPFiltering

        ''' <summary>
        ''' Converts the IP filtering settings object from V23 to V62 through a V30 intermediate.
        ''' The caller's ByRef dest is passed only to the V30-to-V62 stage, which may fill it or
        ''' replace it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As _myNS23.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CIPFiltering) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CIPFiltering

            ' The initial Nothing is overwritten by the first stage's result before it is used.
            Dim _v30 As _myNS30.CIPFiltering = Nothing

            _v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin. _
                    CIPFiltering.ConvertItem(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62.Admin. _
                    CIPFiltering.ConvertItem(_v30, dest)

        End Function

        ''' <summary>
        ''' Converts a filtering address range through V30. The return type CFilteringAddressRange
        ''' resolves to the V62 parameter type through the Imports at the top of the file, not to
        ''' the V23 or V30 aliases.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As _myNS23.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            Dim _ret As CFilteringAddressRange
            Dim _v30 As _myNS30.Parameter.CFilteringAddressRange

            _v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering. _
                ConvertList(source)

            _ret = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62.Admin. _
                            CIPFiltering.ConvertList(_v30)

            Return _ret
        End Function

    End Class

End Namespace
