' Converts V31 abbreviated address entries into V30 form. CreateCollection, MoveCollection and
' ConvertItem forward their arguments to the V31 converter library. The two Convert overloads
' build new V30 entries here instead. The collection overload converts each item in order. The
' item overload starts from defaults, copies matching values by reflection and then maps the edit
' flag.
Imports CAbbr30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
Imports CAbbr31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
Imports CAbbrCollection30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
Imports CAbbrCollection31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
Imports CAbbrConverterV31 = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V31toV30.Common

Namespace V31toV30.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As CAbbrCollection31) As CAbbrCollection30
        Return CAbbrConverterV31.CreateCollection(sourceList)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As CAbbrCollection31, ByRef destList As CAbbrCollection30, ByVal intStartIndex As Integer) As Integer
        Return CAbbrConverterV31.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As CAbbr31, ByRef dest As CAbbr30) As CAbbr30
        Return CAbbrConverterV31.ConvertItem(source, dest)
    End Function

    Public Shared Function Convert(ByVal sourceList As CAbbrCollection31) As CAbbrCollection30
        Dim ret As New CAbbrCollection30
        For Each value As CAbbr31 In sourceList
            ret.Add(Convert(value))
        Next
        Return ret
    End Function

    Public Shared Function Convert(ByVal source As CAbbr31) As CAbbr30
        Dim objDest As Object
        Dim ret As New CAbbr30
        ' Defaults are set before the copy, so any value the reflection transfer does not write
        ' keeps its default.
        ret.SetDefault(True)
        objDest = ret
        CTransferByReflection.Transfer(source, objDest)
        ' Set after the transfer, so the mapped flag replaces anything the reflection copy wrote.
        ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return ret
    End Function

End Class
End Namespace
