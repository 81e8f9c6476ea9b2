Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Imports KON_V66 = DRADEVIO.bt.psa.v4.DataObjectV66

Imports KON_V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V66toV74.Address
''' <summary>
''' Converts V66 program keys to V74 one for one, in source order. Unlike CAbbr.CreateCollection,
''' no entry is dropped.
''' </summary>
Public Class CProgramKey

  ''' <summary>
  ''' Convert ProgramKey Collection from unit of V66 to unit of V74.
  ''' Metod is Description.
  ''' </summary>
  ''' <param name="sourceList">Source ProgramKey Collection</param>
  ''' <returns>Converted ProgramKey Collection</returns>
  ''' <remarks></remarks>
  Public Shared Function Convert(ByVal sourceList As KON_V66.Device.Address.CProgramKeyCollection) _
                          As KON_V74.Device.Address.CProgramKeyCollection

    Dim CollectionDest As New KON_V74.Device.Address.CProgramKeyCollection

    For Each SourceColItem As KON_V66.Device.Address.CProgramKey In sourceList
      CollectionDest.Add(Convert(SourceColItem))
    Next

    Return CollectionDest

  End Function

  ''' <summary>
  ''' Convert Single ProgramKey Item from unit of V66 to unit of V74.
  ''' Metod is Description.
  ''' </summary>
  ''' <param name="source">Source ProgramKey Item</param>
  ''' <returns>Converted ProgramKey Item</returns>
  ''' <remarks></remarks>
  Public Shared Function Convert(ByVal source As KON_V66.Device.Address.CProgramKey) _
                          As KON_V74.Device.Address.CProgramKey

    Dim Dest As New KON_V74.Device.Address.CProgramKey
    ' Defaults first so properties the reflection transfer does not fill keep their V74 defaults.
    Dest.SetDefault(True)

    '***************************************************
    '項目追加があるうちは、リフレクションを用いる。
    '追加が無くなったら、Convertで変換を行う。
    '***************************************************

    CTransferByReflection.Transfer(source, Dest)

    ' Set after the transfer so the mapped flag replaces whatever value the transfer left.
    Dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

    Return Dest

  End Function

End Class
End Namespace
