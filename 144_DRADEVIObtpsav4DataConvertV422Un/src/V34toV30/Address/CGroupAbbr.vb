' Converts version 3.4 group abbreviations to version 3.0 by chaining the V34toV31 and V31toV30
' converters. Each overload handles either a whole collection or a single item, in that fixed
' order.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports V34DO = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports V31DO = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports V30DO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports StepV34toV31 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV31.Address.CGroupAbbr
Imports StepV31toV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30.Address.CGroupAbbr

Namespace V34toV30.Address
    ''' <summary>
    ''' 変換クラス
    ''' </summary>
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As V34DO.CGroupAbbrCollection) As V30DO.CGroupAbbrCollection

            ' The new collection created here is replaced by the step's result on the next line,
            ' so only that result is passed on.
            Dim V31Result As New V31DO.CGroupAbbrCollection()
            V31Result = StepV34toV31.Convert(sourceList)
            Return StepV31toV30.Convert(V31Result)

        End Function

        Public Shared Function Convert(ByVal source As V34DO.CGroupAbbr) As V30DO.CGroupAbbr

            Dim V31Result As V31DO.CGroupAbbr = StepV34toV31.Convert(source)
            Return StepV31toV30.Convert(V31Result)

        End Function


    End Class
End Namespace
