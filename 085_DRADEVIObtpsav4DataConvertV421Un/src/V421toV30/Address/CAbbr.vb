' Converts abbreviation entries and collections from v4.21 to v3.0 by two routes.
' CreateCollection, MoveCollection and ConvertItem go through a v3.1 intermediate, using the
' V421toV31 converter and then the V31toV30 converter. The two Convert overloads map v4.21 objects
' directly. The collection overload loops over the source and calls the single-item overload,
' which fills a defaulted v3.0 object by reflection and then sets its edit flag.
Namespace V421toV30.Address
	Public Class CAbbr
		Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV421.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
			Dim cAbbrListV31 As v3.DataObjectV31.Device.Address.CAbbrCollection = v4.DataConvertV421.UnityToUnity.V421toV31.Address.CAbbr.CreateCollection(sourceList)
			Return v4.DataConvertV421.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(cAbbrListV31)
		End Function

		Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV421.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' The v3.1 step builds a new collection, so destList and intStartIndex are used only
			' by the V31toV30 step.
			Dim cAbbrListV31 As v3.DataObjectV31.Device.Address.CAbbrCollection = v4.DataConvertV421.UnityToUnity.V421toV31.Address.CAbbr.CreateCollection(sourceList)
			Return v4.DataConvertV421.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(cAbbrListV31, destList, intStartIndex)
		End Function

		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV421.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
			Dim cAbbrV31 As v3.DataObjectV31.Device.Address.CAbbr = v4.DataConvertV421.UnityToUnity.V421toV31.Address.CAbbr.ConvertItem(source, Nothing)
			Return v4.DataConvertV421.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(cAbbrV31, dest)
		End Function

		Public Shared Function Convert(ByVal sourceList As v4.DataObjectV421.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
			Dim outParams As New v3.DataObjectV30.Device.Address.CAbbrCollection

			For Each param As v4.DataObjectV421.Device.Address.CAbbr In sourceList
				' An empty sourceList gives an empty collection, while Nothing makes For Each
				' throw a NullReferenceException.
				outParams.Add(v4.DataConvertV421.UnityToUnity.V421toV30.Address.CAbbr.Convert(param))
			Next

			Return outParams
		End Function

		Public Shared Function Convert(ByVal source As v4.DataObjectV421.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
			Dim destObj As Object
			Dim dest As New v3.DataObjectV30.Device.Address.CAbbr
			' Defaults are set first so the reflection transfer below overwrites them, rather than
			' the other way round.
			dest.SetDefault(True)

			'値の移し変えをリフレクションで実施
			destObj = dest
			CTransferByReflection.Transfer(source, destObj)

			' EditFlag is set after the transfer so the value mapped by GetEditFlag replaces
			' whatever reflection copied into it.
			dest.EditFlag = v4.DataConvertV421.UnityToUnity.V421toV30.Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function

	End Class
End Namespace
