' Forwards V2 CAbbr address data, as single items or as CAbbrCollection lists, to the V4.2 data
' objects. Each shared method passes its arguments unchanged to the method of the same name in
' DataConvertV42.UnityToUnity.V20toV42.Address.CAbbr and returns that method's result. All
' conversion rules therefore live in that class, and this one keeps no state and needs no call
' order.
Namespace V20toV42.Address
  Public Class CAbbr
#Region "UPGRADE V4.2.2"
    ''' <summary>CAbbrCollectionをV4.2.2に変換</summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection
      ' The new collection comes entirely from the delegated CreateCollection; nothing is added or
      ' filtered here.
      Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.Address.CAbbr.CreateCollection(sourceList)
    End Function

    ''' <summary>指定されたIndexの値をV4.2.2のCAbbrに移し変える</summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
                                         , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection _
                                         , ByVal intStartIndex As Integer) As Integer
      ' destList and intStartIndex pass through untouched, and the Integer returned is the
      ' delegated method's own result.
      Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>CAbbrアドレスをV4.2.2バージョンのCAbbrアドレスに変換</summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr
      Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.Address.CAbbr.ConvertItem(source, dest)
    End Function
#End Region
  End Class
End Namespace
