Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V511stoV521.Common

Namespace V511stoV521.Address
    ''' <summary>
    ''' Converts program keys from the V511s model to the V521 model by reflective copy onto a
    ''' defaulted entry.
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' Convert to CProgramKeyCollection
        ''' </summary>
        ''' <param name="sourceList">CProgramKeyCollection</param>
        ''' <returns>CProgramKeyCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection

            ' Every key is kept, in source order. An empty source gives an empty collection.
            Dim DestCollection As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey
            For Each item In sourceList
                DestCollection.Add(CProgramKey.Convert(item))
            Next
            Return DestCollection

        End Function

        ''' <summary>
        ''' Convert to CProgramKey
        ''' </summary>
        ''' <param name="source">CProgramKey</param>
        ''' <returns>CProgramKey</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey
            ' Defaults are applied before the transfer, so the copy starts from an initialized
            ' object.
            dest.SetDefault(True)

            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            '相手側にEditFlagを変換
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)


            Return dest

        End Function

    End Class
End Namespace
