' Converts V71 CProgramKey entries and collections to V72. Each entry starts from
' SetDefault(True), is filled from the V71 entry by CTransferByReflection.Transfer, and then has
' its EditFlag mapped through CCommon.GetEditFlag. The list overload applies this to every entry
' in source order.
Imports CCommon = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V71toV72.Common.CCommon
Imports programkV71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports programkV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address

Namespace V71toV72.Address
    ''' <summary>
    ''' Class change CProgramKey from V71 to V72 format.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey
        Public Shared Function Convert(sourceList As programkV71.CProgramKeyCollection) As programkV72.CProgramKeyCollection
            Dim ret As New programkV72.CProgramKeyCollection
            With ret
                For Each item As programkV71.CProgramKey In sourceList
                    .Add(Convert(item))
                Next
            End With
            Return ret
        End Function
        Public Shared Function Convert(source As programkV71.CProgramKey) As programkV72.CProgramKey
            Dim ret As New programkV72.CProgramKey
            ret.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(ret))
            ' Set after the transfer so that the mapped flag replaces any value the transfer
            ' copied.
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return ret
        End Function
    End Class
End Namespace
