' Converts V71 program key entries into V74 ones, singly or as an ordered collection. Each new
' entry is reset with SetDefault(True), filled from the source by CTransferByReflection.Transfer,
' and then given an edit flag mapped by CCommon.GetEditFlag.
Imports CCommon = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V71toV74.Common.CCommon
Imports programkV71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports programkV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address

Namespace V71toV74.Address
    ''' <summary>
    ''' Class change CProgramKey from V71 to V74 format.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey
        Public Shared Function Convert(sourceList As programkV71.CProgramKeyCollection) As programkV74.CProgramKeyCollection
            Dim ret As New programkV74.CProgramKeyCollection
            With ret
                For Each item As programkV71.CProgramKey In sourceList
                    .Add(Convert(item))
                Next
            End With
            Return ret
        End Function
        Public Shared Function Convert(source As programkV71.CProgramKey) As programkV74.CProgramKey
            Dim ret As New programkV74.CProgramKey
            ret.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(ret))
            ' Set after Transfer, so the V74 flag is always the mapped value whatever Transfer
            ' wrote to EditFlag.
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return ret
        End Function
    End Class
End Namespace
