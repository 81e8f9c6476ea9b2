' Converts version 3.4 address abbreviation entries to version 3.0. CreateCollection,
' MoveCollection and ConvertItem pass through version 3.1 using the V34toV31 step and then the
' V31toV30 step. The Convert overloads map directly, without going through version 3.1.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV30.Common
Imports V34DO = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports V31DO = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports V30DO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports StepV34toV31 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV31.Address.CAbbr
Imports StepV31toV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30.Address.CAbbr

Namespace V34toV30.Address
    ''' <summary>
    ''' 変換クラス
    ''' </summary>
    Public Class CAbbr

        Shared Function CreateCollection(ByVal sourceList As V34DO.CAbbrCollection) As V30DO.CAbbrCollection
            Dim v30Collection As V31DO.CAbbrCollection = StepV34toV31.CreateCollection(sourceList)
            Return StepV31toV30.CreateCollection(v30Collection)
        End Function

        ''' <summary>
        ''' Only the second step writes into destList at intStartIndex, and its return value is
        ''' passed back.
        ''' </summary>
        Shared Function MoveCollection(ByVal sourceList As V34DO.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim v31Collection As V31DO.CAbbrCollection = StepV34toV31.CreateCollection(sourceList)
            Return StepV31toV30.MoveCollection(v31Collection, destList, intStartIndex)
        End Function

        Shared Function ConvertItem(ByVal source As V34DO.CAbbr, ByRef dest As V30DO.CAbbr) As V30DO.CAbbr
            Dim V31Item As V31DO.CAbbr = StepV34toV31.ConvertItem(source, Nothing)
            Return StepV31toV30.ConvertItem(V31Item, dest)
        End Function

        ''' <summary>
        ''' Produces one output entry per input entry, in the same order. An empty sourceList gives
        ''' an empty collection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V34DO.CAbbrCollection) As V30DO.CAbbrCollection

            Dim V30Result As New V30DO.CAbbrCollection()
            For Each V34Item As V34DO.CAbbr In sourceList
                V30Result.Add(Convert(V34Item))
            Next

            Return V30Result
        End Function

        Public Shared Function Convert(ByVal source As V34DO.CAbbr) As V30DO.CAbbr

            Dim V30Result As New V30DO.CAbbr()
            ' Defaults are set before the reflection copy, so fields that the copy does not fill
            ' keep their default values.
            V30Result.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(V30Result))

            ' This runs after the reflection copy, so the mapped EditFlag overwrites whatever
            ' value the copy placed there.
            V30Result.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return V30Result

        End Function


    End Class
End Namespace
