' Converts group book data from V521 to V30 in two hops. The input goes through the V521-to-V31
' converter, and that V31 result then goes through the V31-to-V30 converter. One overload takes a
' whole collection and the other a single entry. Both use the same order and keep no state between
' calls.
Namespace V521toV30.Address
	''' <summary>
	''' グループブックデータ、コレクションの変換クラス
	''' </summary>
	Public Class CGroupAbbr
		''' <summary>
		''' グループブックデータコレクションのV521からV30への変換
		''' </summary>
		''' <param name="sourceList">変換元(V521)</param>
		''' <returns>変換先(V30)</returns>
		Public Shared Function Convert(ByVal sourceList As v4.DataObjectV521.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim V31Data As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection()
            ' The V31 step must run first, because the V31-to-V30 converter takes only V31 data.
            V31Data = DataConvertV521.UnityToUnity.V521toV31.Address.CGroupAbbr.Convert(sourceList)
            Dim V30Data As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            V30Data = DataConvertV521.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(V31Data)
            Return V30Data
        End Function

        ''' <summary>
        ''' グループブックデータのV521からV30への変換
        ''' </summary>
        ''' <param name="source">変換元(V521)</param>
        ''' <returns>変換先(V30)</returns>
        Public Shared Function Convert(ByVal source As v4.DataObjectV521.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
            Dim V31Data As v3.DataObjectV31.Device.Address.CGroupAbbr = _
                DataConvertV521.UnityToUnity.V521toV31.Address.CGroupAbbr.Convert(source)
            ' Same two hops as the collection overload, applied to one entry.
            Dim V30Data As v3.DataObjectV30.Device.Address.CGroupAbbr = _
            DataConvertV521.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(V31Data)
            Return V30Data
        End Function

	End Class
End Namespace
