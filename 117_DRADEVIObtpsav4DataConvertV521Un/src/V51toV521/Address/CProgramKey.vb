' Converts V5.1 program key entries to V5.2.1, either a whole collection (one converted entry per
' source item, in order) or a single entry. Each entry is defaulted with SetDefault(True), then
' filled by CTransferByReflection.Transfer. Finally it gets an edit flag mapped by
' CCommon.GetEditFlag, which overwrites any flag the reflection copy set.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V51toV521.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device

Namespace V51toV521.Address
    Public Class CProgramKey
        ''' <summary>
        ''' 全件を変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CProgramKeyCollection) As DataObjectV521.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV521.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV51.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' 単独の項目を変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CProgramKey) As DataObjectV521.Device.Address.CProgramKey
            Dim transferObj As Object
            Dim dest As New DataObjectV521.Device.Address.CProgramKey
            dest.SetDefault(True)
            transferObj = dest
            ' dest, not transferObj, is returned, so only changes Transfer makes to that instance
            ' reach the result.
            CTransferByReflection.Transfer(source, transferObj)
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
