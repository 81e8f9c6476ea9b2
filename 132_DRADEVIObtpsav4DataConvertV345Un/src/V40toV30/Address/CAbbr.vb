' Converts V40 address abbreviation entries to V30 along two independent paths. CreateCollection,
' MoveCollection and ConvertItem route through the V31 form, converting V40 to V31 and then V31 to
' V30. The Convert overloads build V30 objects directly by reflection-based property copying and
' never touch the V31 converters. So the two paths can give different V30 results for the same
' input if the V31 step maps fields differently from the reflection copy.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports CreateObject = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports CellCreateObject = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address

Namespace V40toV30.Address
Public Class CAbbr

#Region "Public Function"

    Public Shared Function CreateCollection(ByVal sourceList As DataObject.CAbbrCollection) As CreateObject.CAbbrCollection
        Dim ReturnCollection As CellCreateObject.CAbbrCollection = DataConvertV345.UnityToUnity.V40toV31.Address.CAbbr.CreateCollection(sourceList)
        Return DataConvertV345.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(ReturnCollection)
    End Function

    ''' <summary>
    ''' The whole V40 list becomes a V31 collection first; the returned integer is what V31toV30
    ''' MoveCollection reports for destList and intStartIndex.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObject.CAbbrCollection, ByRef destList As CreateObject.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim intRtn As Integer
        Dim ConvertedCollection As CellCreateObject.CAbbrCollection = DataConvertV345.UnityToUnity.V40toV31.Address.CAbbr.CreateCollection(sourceList)
        intRtn = DataConvertV345.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(ConvertedCollection, destList, intStartIndex)
        Return intRtn
    End Function
    Public Overloads Shared Function ConvertItem(ByVal source As DataObject.CAbbr, ByRef dest As CreateObject.CAbbr) As CreateObject.CAbbr
        ' Passed to the first stage as an empty V31 destination; only the returned V31 item is
        ' forwarded.
        Dim ConvertedDest As CellCreateObject.CAbbr = Nothing
        Dim ConvertedSource As CellCreateObject.CAbbr = DataConvertV345.UnityToUnity.V40toV31.Address.CAbbr.ConvertItem(source, ConvertedDest)
        ' The caller's ByRef dest is used only by this V31 to V30 stage.
        Return DataConvertV345.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(ConvertedSource, dest)
    End Function
    ''' ************************************************************************************************
    ''' <summary>
    ''' Convert To V30 Data
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <create>2009/02/13</create>
    ''' <update></update>
    ''' <hisotry></hisotry>
    ''' ************************************************************************************************
    Shared Function Convert(ByVal sourceList As DataObject.CAbbrCollection) As CreateObject.CAbbrCollection
        ' An empty source list yields an empty new collection; items keep their order, and each
        ' one goes through the single-item Convert below.
        Dim destList As New CreateObject.CAbbrCollection
        Dim curData As DataObject.CAbbr
        For Each curData In sourceList
            destList.Add(Convert(curData))
        Next

        Return destList
    End Function

    ''' ************************************************************************************************
    ''' <summary>
    ''' Convert To V30 Data
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <create>2009/02/13</create>
    ''' <update></update>
    ''' <hisotry></hisotry>
    ''' ************************************************************************************************
    Shared Function Convert(ByVal source As DataObject.CAbbr) As CreateObject.CAbbr
        Dim dest As New CreateObject.CAbbr
        ' Defaults are set before the reflection copy, so any property the copy does not set keeps
        ' its default value.
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, dest)
        ' EditFlag is set after the reflection copy, so the value from GetEditFlag replaces
        ' whatever the copy put there.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
#End Region

End Class
End Namespace
