' Exposes conversion of address abbreviation entries from DataObjectV23 to DataObjectV401 under
' the V23toV401 namespace. Every call passes straight to the same-named method of
' DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr. Unlike the V23toV40 converters, no
' intermediate V30 object is built; arguments and results pass through unchanged.
Namespace V23toV401.Address

    '*********************************************************************************
    ' * 
    ' * Class for Convert
    ' * 
    ' * [4.0.0.0]  '13/08/12
    ' * 
    ' *********************************************************************************/
    Public Class CAbbr

        '4.0.0        
#Region "Create "

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection

            ' A holding variable only; the callee's collection is returned without changes.
            Dim objAbbrCol_4_0 As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection

            objAbbrCol_4_0 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.CreateCollection(sourceList)

            Return objAbbrCol_4_0

        End Function

#End Region

#Region "MoveCollection "

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim intCounter As Integer

            ' destList stays ByRef on the way down. The caller therefore sees any replacement the
            ' callee makes when the callee's parameter is ByRef too. The count is the callee's.
            intCounter = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

            Return intCounter

        End Function

#End Region

#Region "ConvertItem "

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr

            ' dest is forwarded ByRef together with source, and the callee's object is returned
            ' directly.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.ConvertItem(source, dest)

        End Function

#End Region

    End Class  ' End Class Abbr

End Namespace
