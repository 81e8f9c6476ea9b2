' Converts V2.0 address abbreviation data to V3.0 in two stages. The V20toV23 converter first
' produces a V2.3 object or collection, and the V23toV30 converter then turns that result into
' V3.0. Every method only chains those two converters, so the V2.3 step always runs first and its
' result is the sole input to the second step. No state is kept between calls.
Option Explicit On
Option Strict On

Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV421
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports DataConvertUnityV23V30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30
Imports DataConvertUnityV20V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23

Namespace V20toV30.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
            Dim tmpList As DataObjectV30.Device.Address.CAbbrCollection
            tmpList = DataConvertUnityV23V30.Address.CAbbr.CreateCollection(DataConvertUnityV20V23.Address.CAbbr.CreateCollection(sourceList))
            ' CType to the variable's own type is an identity conversion, so the value returned is
            ' exactly what the V23toV30 converter built.
            Return CType(tmpList, DataObjectV30.Device.Address.CAbbrCollection)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection, ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intRet As Integer
            Dim srcList As DataObjectV23.Device.Address.CAbbrCollection

            ' The first stage converts all of sourceList regardless of intStartIndex, and only the
            ' second stage uses intStartIndex and destList.
            srcList = DataConvertUnityV20V23.Address.CAbbr.CreateCollection(sourceList)
            intRet = DataConvertUnityV23V30.Address.CAbbr.MoveCollection(srcList, destList, intStartIndex)

            Return intRet
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Dim src As DataObjectV20.Device.Address.CAbbr = CType(source, DataObjectV20.Device.Address.CAbbr)
            ' The V2.3 intermediate starts as Nothing and is never read afterward, because the
            ' first stage's return value, not destTemp, feeds the second stage.
            Dim destTemp As DataObjectV23.Device.Address.CAbbr = Nothing
            Dim objAbbr As DataObjectV23.Device.Address.CAbbr
            Dim tmpTrack As DataObjectV30.Device.Address.CAbbr

            objAbbr = DataConvertUnityV20V23.Address.CAbbr.ConvertItem(src, destTemp)
            tmpTrack = DataConvertUnityV23V30.Address.CAbbr.ConvertItem(objAbbr, dest)

            Return CType(tmpTrack, DataObjectV30.Device.Address.CAbbr)
        End Function

    End Class
End Namespace
