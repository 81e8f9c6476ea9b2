' Converts V61 abbreviation entries and their collections to V30. CreateCollection, MoveCollection
' and ConvertItem go through V31 first: the DataConvertV61 library's V61 to V31 converter runs,
' then this project's V31 to V30 converter. The two Convert overloads instead map V61 straight to
' V30. The collection overload calls the item overload for each entry. The item overload builds a
' fresh V30 object from defaults, transferred values and a mapped EditFlag.
Option Explicit On
Option Strict On

Namespace V61toV30.Address
 Public Class CAbbr

#Region "Collection"
  ''' <summary>
  ''' CAbbrCollection conversion
  ''' </summary>
  ''' <param name="sourceList">Source CAbbr Collection</param>
  ''' <returns>Destination CAbbr Collection</returns>
  Public Shared Function CreateCollection( _
      ByVal sourceList As _
          DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection _
  ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

    ' V31 is the intermediate form, and the V31 to V30 step accepts only that type, so this order
    ' is fixed.
    Dim tmpList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection = Nothing
    tmpList = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V61toV31.Address.CAbbr.CreateCollection(sourceList)

    Dim destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = Nothing
    destList = V31toV30.Address.CAbbr.CreateCollection(tmpList)
    Return destList

  End Function

  ''' <summary>
  ''' Move CAbbrCollection to new list
  ''' </summary>
  ''' <param name="sourceList">Source CAbbr Collection</param>
  ''' <param name="destList">New CAbbr Collection</param>
  ''' <param name="intStartIndex">Start index in new list</param>
  ''' <returns>Count of processed objects</returns>
  Public Shared Function MoveCollection( _
        ByVal sourceList As _
          DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection, _
        ByRef destList As _
          DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer _
  ) As Integer
    Dim tmpList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection = Nothing
    tmpList = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V61toV31.Address.CAbbr.CreateCollection(sourceList)

    ' Only the V31 to V30 stage sees destList and intStartIndex, and its count is returned
    ' unchanged.
    Return V31toV30.Address.CAbbr.MoveCollection(tmpList, destList, intStartIndex)
  End Function
#End Region

#Region "Convert"

  ''' <summary>
  ''' CAbbr conversion
  ''' </summary>
  ''' <param name="source">Source CAbbr</param>
  ''' <param name="dest">Destination CAbbr</param>
  ''' <returns>CAbbr</returns>
  Public Shared Function ConvertItem( _
        ByVal source As _
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr, _
        ByRef dest As _
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr _
  ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

    Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr = Nothing
    ' The V31 stage gets Nothing as its destination; dest is used only by the V31 to V30 step.
    tmp = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V61toV31.Address.CAbbr.ConvertItem(source, Nothing)
    Return V31toV30.Address.CAbbr.ConvertItem(tmp, dest)
  End Function

  ''' <summary>
  ''' CAbbrCollection conversion
  ''' </summary>
  ''' <param name="sourceList">Source CAbbrCollection</param>
  ''' <returns>Destination CAbbrCollection</returns>
  Public Shared Function Convert( _
              ByVal sourceList As _
                  DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection _
          ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
    Dim destCollection As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
    Dim tmp As DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr = Nothing

    ' Entries are added in source order, and an empty source gives an empty collection. A Nothing
    ' source list fails at the For Each.
    For Each tmp In sourceList
      destCollection.Add(Convert(tmp))
    Next
    Return destCollection
  End Function

  ''' <summary>
  ''' CAbbr conversion
  ''' </summary>
  ''' <param name="source">Source CAbbr</param>
  ''' <returns>New CAbbr</returns>
  Public Shared Function Convert( _
         ByVal source As _
             DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr _
  ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

    Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
    ' Defaults are set before the transfer, so any property Transfer leaves unassigned keeps its
    ' default. EditFlag is assigned after the transfer, so the value from GetEditFlag is the one
    ' that remains.
    dest.SetDefault(True)

    'Set parameter
    CTransferByReflection.Transfer(source, CType(dest, Object))

    'EditFlag
    dest.EditFlag = V61toV30.Common.CCommon.GetEditFlag(source.EditFlag)
    Return dest
  End Function
#End Region

End Class
End Namespace
