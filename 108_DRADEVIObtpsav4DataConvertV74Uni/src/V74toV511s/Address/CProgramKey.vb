' Converts V74 program-key entries to V511s, either one entry or a whole collection whose output
' keeps the input's order and count. Each entry is created and reset with SetDefault(True). It is
' then filled from the source by CTransferByReflection.Transfer and given an edit flag mapped by
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address


Namespace V74toV511s.Address
Public Class CProgramKey
    ''' <summary>
    ''' Create a empty object.
    ''' </summary>
    ''' <param name="sourceList">Object for copying.</param>
    Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As DataObjectV511s.Device.Address.CProgramKeyCollection

        Dim objListNew As New DataObjectV511s.Device.Address.CProgramKeyCollection
        Dim objOld As DataObjectV74.Device.Address.CProgramKey

        For Each objOld In sourceList
            objListNew.Add(CProgramKey.Convert(objOld))
        Next

        Return objListNew

    End Function

    ''' <summary>
    ''' Create a empty object.
    ''' </summary>
    ''' <param name="source">Object for copying.</param>
    Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV511s.Device.Address.CProgramKey
        Dim Dest As New DataObjectV511s.Device.Address.CProgramKey
        Dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(Dest))
        '編集フラグのコピー
        Dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV511s.Common.CCommon.GetEditFlag(source.EditFlag)
        Return Dest
    End Function
End Class
End Namespace
