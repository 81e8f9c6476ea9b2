' Converts program-key records. The list overload builds a new collection and converts each
' element through the item overload. The item overload fills a defaulted destination through the
' reflection-based transfer helper and then sets the edit flag from the common helper.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV322.Common

Namespace V52toV322.Address
Public Class CProgramKey

    ''' <summary>
    ''' ConvertList
    ''' </summary>
    ''' <param name="sourceList">CProgramKeyCollection</param>
    ''' <returns>CProgramKeyCollection</returns>
    ''' <remarks>Convert data method</remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CProgramKeyCollection) As DataObjectV521.Device.Address.CProgramKeyCollection
        Dim destList As New DataObjectV521.Device.Address.CProgramKeyCollection

        For Each itr As DataObjectV521.Device.Address.CProgramKey In sourceList
            ' The cast matches the element type, so this call resolves to the single-item overload
            ' below.
            destList.Add(Convert(CType(itr, DataObjectV521.Device.Address.CProgramKey)))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' ConvertItem
    ''' </summary>
    ''' <param name="source">CProgramKey</param>
    ''' <returns>CProgramKey</returns>
    ''' <remarks>Convert data method</remarks>
    Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CProgramKey) As DataObjectV521.Device.Address.CProgramKey
        Dim objDest As Object
        Dim _dest As New DataObjectV521.Device.Address.CProgramKey

        'Set default data
        _dest.SetDefault(True)

        objDest = _dest
        ' Transfer takes the destination typed as Object, so _dest is passed through objDest.
        ' EditFlag is assigned after the transfer, so whatever the transfer put there is replaced
        ' by the value mapped through GetEditFlag.
        CTransferByReflection.Transfer(source, objDest)

        ''EditFlag
        _dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return _dest
    End Function

End Class
End Namespace
