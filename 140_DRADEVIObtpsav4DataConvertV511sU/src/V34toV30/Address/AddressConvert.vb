' Converts address data (abbreviations, group abbreviations and program keys) from the V34 model
' to the V30 model. Most methods have no direct mapping: they convert V34 to V31, then V31 to V30,
' and return the result of the second step. The CAbbr Convert overloads are the exception. They
' build each V30 object directly by copying members with CTransferByReflection, then set EditFlag
' through the V34toV30 common helper.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V34toV30.Address

    Public Class CAbbr
        ''' <summary>
        ''' Makes a new V30 collection by first converting the whole V34 list into a V31 collection,
        ''' then converting that into V30.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
            Dim l_clc_ConversionResult As DataObjectV30.Device.Address.CAbbrCollection
            Dim l_clc_ConversionWork As DataObjectV31.Device.Address.CAbbrCollection
            l_clc_ConversionWork = V34toV31.Address.CAbbr.CreateCollection(sourceList)
            l_clc_ConversionResult = V31toV30.Address.CAbbr.CreateCollection(l_clc_ConversionWork)
            Return l_clc_ConversionResult
        End Function
        ''' <summary>
        ''' The full source list becomes a V31 collection before V31toV30 MoveCollection sees
        ''' destList and intStartIndex. Its integer result is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim l_int_RetVal As Integer
            Dim l_clc_ConversionWork As DataObjectV31.Device.Address.CAbbrCollection
            l_clc_ConversionWork = V34toV31.Address.CAbbr.CreateCollection(sourceList)
            l_int_RetVal = V31toV30.Address.CAbbr.MoveCollection(l_clc_ConversionWork, destList, intStartIndex)
            Return l_int_RetVal
        End Function
        ''' <summary>
        ''' The V31 intermediate is built from Nothing. The caller's ByRef dest is passed only to
        ''' the V31toV30 step, whose object is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Dim l_clc_ConversionResult As DataObjectV30.Device.Address.CAbbr
            Dim l_clc_ConversionWork As DataObjectV31.Device.Address.CAbbr
            l_clc_ConversionWork = V34toV31.Address.CAbbr.ConvertItem(source, Nothing)
            l_clc_ConversionResult = V31toV30.Address.CAbbr.ConvertItem(l_clc_ConversionWork, dest)
            Return l_clc_ConversionResult
        End Function
        ''' <summary>
        ''' Builds a fresh V30 collection in source order by running each item through the
        ''' single-item Convert below, skipping the V31 step. An empty source gives an empty
        ''' collection, and a Nothing source fails in For Each.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV30.Device.Address.CAbbrCollection
            For Each source As DataObjectV34.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV34.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Dim l_clc_Temp As New DataObjectV30.Device.Address.CAbbr
            ' Defaults are applied before the copy, so the transfer starts from a fully
            ' initialised object.
            l_clc_Temp.SetDefault(True)
            Dim dest As Object = l_clc_Temp
            ' The new object reaches the reflection copy through the Object-typed dest variable.
            ' l_clc_Temp and dest refer to the same instance, so the copied values end up in what
            ' is returned.
            CTransferByReflection.Transfer(source, dest)
            ' EditFlag is set after the transfer, so the value mapped by GetEditFlag replaces
            ' whatever the reflection copy put there.
            l_clc_Temp.EditFlag = V34toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return l_clc_Temp
        End Function

    End Class

    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DataObjectV34.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim l_clc_ConversionResult As DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim l_clc_ConversionWork As New DataObjectV31.Device.Address.CGroupAbbrCollection
            ' The V31 collection made by New is replaced straight away by the result of V34toV31
            ' Convert. Only that result is passed on to V31toV30.
            l_clc_ConversionWork = V34toV31.Address.CGroupAbbr.Convert(sourceList)
            l_clc_ConversionResult = V31toV30.Address.CGroupAbbr.Convert(l_clc_ConversionWork)
            Return l_clc_ConversionResult
        End Function
        ''' <summary>
        ''' Single group abbreviation, converted V34 to V31 to V30, with no destination object
        ''' involved.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV34.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr
            Dim l_clc_ConversionResult As DataObjectV30.Device.Address.CGroupAbbr
            Dim l_clc_ConversionWork As DataObjectV31.Device.Address.CGroupAbbr
            l_clc_ConversionWork = V34toV31.Address.CGroupAbbr.Convert(source)
            l_clc_ConversionResult = V31toV30.Address.CGroupAbbr.Convert(l_clc_ConversionWork)
            Return l_clc_ConversionResult
        End Function
    End Class

    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV34.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
            Dim l_clc_ConversionResult As DataObjectV30.Device.Address.CProgramKeyCollection
            Dim l_clc_ConversionWork As New DataObjectV31.Device.Address.CProgramKeyCollection
            ' As with group abbreviations, the collection made by New is overwritten before use.
            ' The list is then converted V34 to V31 to V30.
            l_clc_ConversionWork = V34toV31.Address.CProgramKey.Convert(sourceList)
            l_clc_ConversionResult = V31toV30.Address.CProgramKey.Convert(l_clc_ConversionWork)
            Return l_clc_ConversionResult
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV34.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
            Dim l_clc_ConversionResult As DataObjectV30.Device.Address.CProgramKey
            Dim l_clc_ConversionWork As DataObjectV31.Device.Address.CProgramKey
            l_clc_ConversionWork = V34toV31.Address.CProgramKey.Convert(source)
            l_clc_ConversionResult = V31toV30.Address.CProgramKey.Convert(l_clc_ConversionWork)
            Return l_clc_ConversionResult
        End Function
    End Class

End Namespace
