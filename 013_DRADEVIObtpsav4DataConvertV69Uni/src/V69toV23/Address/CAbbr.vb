' Converts V69 address abbreviation data down to V23 in two stages. The data first goes to the V30
' form through the V69toV30 converter, then to V23 through the V30toV23 converter from the v3
' library. The V30 objects exist only as intermediates and are never returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address


Namespace V69toV23.Address
Public Class CAbbr


	''' <summary>
	''' リストを変換する
	''' </summary>
	''' <param name="sourceList">変換元データ</param>
	''' <returns>変換先データ</returns>
	''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
        '' List の変換を行う
        Dim v30_CAbbrCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        v30_CAbbrCollection = V69toV30.Address.CAbbr.CreateCollection(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v30_CAbbrCollection)
    End Function


	''' <summary>
	''' リストを変換する
	''' </summary>
	''' <param name="sourceList">変換元データ</param>
	''' <returns>変換先データ</returns>
	''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CAbbrCollection, _
                                          ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        '' List の変換を行う
        Dim v30_CAbbrCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        ' The whole source is converted to V30 first, so the start index and the returned count
        ' both come from the V30toV23 move over that intermediate collection.
        v30_CAbbrCollection = V69toV30.Address.CAbbr.CreateCollection(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(v30_CAbbrCollection, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV69.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
        Dim v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        ' The intermediate is always a new V30 object, and only the final stage writes into the
        ' caller's dest.
        v30 = V69toV30.Address.CAbbr.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v30, dest)
    End Function

End Class
End Namespace
