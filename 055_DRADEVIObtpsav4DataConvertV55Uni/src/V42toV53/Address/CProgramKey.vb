Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V42toV53.Address
''' <summary>
''' Converts v4.2 program keys to v5.3 by reflection onto a defaulted object; no entry is filtered
''' out.
''' </summary>
Public Class CProgramKey
    ''' <summary>
    ''' Convert CProgramKeyCollection of V4.2 to CProgramKeyCollection of V5.3 
    ''' </summary>
    ''' <param name="sourceList">CProgramKeyCollection of V4.2 </param>
    ''' <returns>CProgramKeyCollection of V5.3 </returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As V42.Device.Address.CProgramKeyCollection) As V53.Device.Address.CProgramKeyCollection
        Dim rtnList = New V53.Device.Address.CProgramKeyCollection
        For Each sourceItem As V42.Device.Address.CProgramKey In sourceList
            rtnList.Add(Convert(sourceItem))
        Next

        Return rtnList
    End Function
    ''' <summary>
    ''' Convert CProgramKey of V4.2 to CProgramKey of V5.3 
    ''' </summary>
    ''' <param name="source">CProgramKey of V4.2 </param>
    ''' <returns>CProgramKey of V5.3 </returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As V42.Device.Address.CProgramKey) As V53.Device.Address.CProgramKey
        Dim rtnObject = New V53.Device.Address.CProgramKey
        rtnObject.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(rtnObject))
        ' Set after the transfer so the mapped v5.3 flag replaces whatever the transfer copied.
        rtnObject.EditFlag = UnityToUnity.V42toV53.Common.CCommon.GetEditFlag(source.EditFlag)
        Return rtnObject

    End Function


End Class
End Namespace
