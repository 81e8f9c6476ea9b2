' Converts abbreviated address entries from v2.0 straight to v4.01 by handing each call to the
' V20toV401 converter of the DataConvertV401 library in a single step, with no intermediate
' versions here. Arguments and results pass through unchanged.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV401.Address

    ''' <summary>
    ''' Convert For V2.00
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' CreateCollection
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.Address.CAbbrCollection) As DataObjectV401.Device.Address.CAbbrCollection

            Dim objListNew As DataObjectV401.Device.Address.CAbbrCollection
            ' One hop only. The fully qualified DataConvertV401 path selects the library class of
            ' the same name, so this is not recursion.
            objListNew = DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.CreateCollection(sourceList)

            Return objListNew
        End Function

        ''' <summary>
        ''' MoveCollection
        ''' </summary>
        Public Overloads Shared Function MoveCollection( _
                ByVal sourceList As DataObjectV2.Device.Address.CAbbrCollection, ByRef destList As DataObjectV401.Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer) As Integer

            ' The 0 is always overwritten on the next line, so the returned Integer is the
            ' library's result as is.
            Dim intRet As Integer = 0
            ' destList and intStartIndex go to the library unchanged.
            intRet = DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

            Return intRet
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Overloads Shared Function ConvertItem( _
                ByVal source As DataObjectV2.Device.Address.CAbbr, ByRef dest As DataObjectV401.Device.Address.CAbbr) As DataObjectV401.Device.Address.CAbbr

            Dim objItemNew As DataObjectV401.Device.Address.CAbbr
            ' dest is passed on from the caller's ByRef argument, so the library step receives the
            ' caller's object directly.
            objItemNew = DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.ConvertItem(source, dest)

            Return objItemNew
        End Function

    End Class

End Namespace
