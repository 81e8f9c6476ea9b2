' Converts program key entries from the V401 data objects into the V66 data objects. The
' collection overload converts every item in order. The single-entry overload defaults a new V66
' object, copies the source onto it with CTransferByReflection.Transfer, and then sets the edit
' flag mapped by Common.CCommon.GetEditFlag.
Imports BTv4 = DRADEVIO.bt.psa.v4


Namespace V401toV66.Address
    ''' <summary>
    ''' プログラムキー 一覧
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' プログラムキー一覧 変換 複数
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection

            Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKey
            For Each sourceItem In sourceList
                destList.Add(Convert(sourceItem))
            Next sourceItem

            Return destList
        End Function

        ''' <summary>
        ''' プログラムキー変換 1要素
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey
            Dim destination As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey

            ' Defaulting must come before Transfer, or the transferred values would be reset.
            destination.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(destination))
            ' Set last, so the mapped value replaces anything Transfer wrote into EditFlag.
            destination.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return destination
        End Function

    End Class
End Namespace
