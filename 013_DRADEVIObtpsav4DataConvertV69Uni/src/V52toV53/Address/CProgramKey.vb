' Converts V52 program key entries to V53, either as a whole collection in source order or one
' entry at a time.
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Namespace V52toV53.Address
Public Class CProgramKey

    Public Shared Function Convert(sourceList As V52.Device.Address.CProgramKeyCollection) As V53.Device.Address.CProgramKeyCollection
        Dim dest As New V53.Device.Address.CProgramKeyCollection
        For Each source As V52.Device.Address.CProgramKey In sourceList
            dest.Add(Convert(source))
        Next
        Return dest
    End Function

    ''' <summary>
    ''' Defaults are set first, then CTransferByReflection.Transfer fills the object from source.
    ''' EditFlag is overwritten last with the V53 value mapped by CCommon.GetEditFlag.
    ''' </summary>
    Public Shared Function Convert(source As V52.Device.Address.CProgramKey) As V53.Device.Address.CProgramKey
        Dim dest As New V53.Device.Address.CProgramKey
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))
        dest.EditFlag = V52toV53.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
