' Converts V53 address abbreviations into V30 form along two separate paths. CreateCollection,
' MoveCollection and ConvertItem go through the V31 type, chaining the V53toV31 and V31toV30
' converters. The Convert overloads instead build V30 objects directly, using a reflection-based
' copy followed by an explicit EditFlag mapping.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.Parameter


Namespace V53toV30.Address
Public Class CAbbr

#Region " Conversion "

    '---- Create collection 
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim abbrevV31List As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList)

        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(abbrevV31List)
    End Function

    '---- Move collection 
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' A full V31 collection is created first. Only the V31toV30 MoveCollection sees destList
        ' and intStartIndex, and its Integer result is returned unchanged.
        Dim abbrevV31List As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(abbrevV31List, destList, intStartIndex)
    End Function

    '---- Convert item 
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        Dim abbr31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
        ' The V31 step gets Nothing as its destination; the caller's ByRef dest goes only to the
        ' V31toV30 step.
        abbr31 = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV31.Address.CAbbr.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(abbr31, dest)
    End Function

#Region " Convert "

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Convert = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection()
        Dim temp As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
        For Each temp In sourceList
            ' Inside this function, Convert(temp) with an argument is a call, not the return
            ' variable, and the V53 CAbbr argument selects the single-item overload. An empty
            ' sourceList yields an empty collection.
            Convert.Add(Convert(temp))
        Next
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        Convert = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr()
        ' Defaults are set before the reflection copy so that whatever Transfer writes takes
        ' precedence over them. EditFlag is mapped afterwards, so the CCommon.GetEditFlag result
        ' replaces whatever the copy left in that property.
        Convert.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(Convert))
        Convert.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.Common.CCommon.GetEditFlag(source.EditFlag)
    End Function

#End Region


#End Region

End Class
End Namespace
