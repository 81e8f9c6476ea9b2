' Converts V53 program key entries into V611 entries. The collection overload converts every
' entry, in order, through the entry overload. The entry overload defaults a new V611 object,
' fills it through the reflection-based transfer, and then sets the edit flag translated by
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter

Namespace V53toV611.Address
    Public Class CProgramKey
        ''' <summary>
        ''' DataObjectV53.CProgramKeyCollection to DataObjectV611.CProgramKeyCollection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKeyCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKeyCollection

            ' No entry is filtered out, and an empty source gives an empty collection.
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' DataObjectV53.CProgramKey to DataObjectV611.CProgramKey
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey
            ' Defaults come first, so any property the transfer cannot match keeps its default
            ' value.
            dest.SetDefault(True)

            '=====================================================================
            'プロパティ反射によるコピー
            '=====================================================================
            objDest = dest
            ' The edit flag is assigned after this call, so the translated value replaces any
            ' value the transfer copied.
            Call CTransferByReflection.Transfer(source, objDest)

            '編集情報
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
