' Converts version 3.4 program keys to version 3.0 by running the V34toV31 converter and then the
' V31toV30 converter. This works either on a whole collection or on a single item.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports V34DO = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports V31DO = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports V30DO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports StepV34toV31 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV31.Address.CProgramKey
Imports StepV31toV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30.Address.CProgramKey

Namespace V34toV30.Address
    ''' <summary>
    ''' 変換クラス
    ''' </summary>
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As V34DO.CProgramKeyCollection) As V30DO.CProgramKeyCollection

            ' The empty collection created here is overwritten by the first step's result, so it
            ' never reaches the second step.
            Dim V31Result As New V31DO.CProgramKeyCollection()
            V31Result = StepV34toV31.Convert(sourceList)
            Return StepV31toV30.Convert(V31Result)

        End Function

        Public Shared Function Convert(ByVal source As V34DO.CProgramKey) As V30DO.CProgramKey

            Dim V31Result As V31DO.CProgramKey = StepV34toV31.Convert(source)
            Return StepV31toV30.Convert(V31Result)

        End Function


    End Class
End Namespace
