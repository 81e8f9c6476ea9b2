' Converts V32 address abbreviation entries to V30 by two separate routes. CreateCollection,
' MoveCollection and ConvertItem chain through V31, using the V32-to-V31 and V31-to-V30
' converters. The Convert overloads instead build V30 objects directly with a reflection copy and
' then map the edit flag.
Imports v32Admin = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports v30Admin = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports v31Admin = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address

Namespace V32toV30.Address
	Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v32Admin.CAbbrCollection) As v30Admin.CAbbrCollection
            Return UnityToUnity.V31toV30.Address.CAbbr.CreateCollection( _
                UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList))
		End Function

        Public Shared Function MoveCollection(ByVal sourceList As v32Admin.CAbbrCollection, ByRef destList As v30Admin.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return UnityToUnity.V31toV30.Address.CAbbr.MoveCollection( _
                UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
		End Function

        Public Shared Function ConvertItem(ByVal source As v32Admin.CAbbr, ByRef dest As v30Admin.CAbbr) As v30Admin.CAbbr
            Return UnityToUnity.V31toV30.Address.CAbbr.ConvertItem( _
                UnityToUnity.V32toV31.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function Convert(ByVal sourceList As v32Admin.CAbbrCollection) As v30Admin.CAbbrCollection
            Dim dest As New v30Admin.CAbbrCollection
            ' A Nothing sourceList makes For Each throw. An empty list returns an empty
            ' collection.
            For Each source As v32Admin.CAbbr In sourceList
                dest.Add(Convert(source))
            Next
            Return dest
        End Function

        Public Shared Function Convert(ByVal source As v32Admin.CAbbr) As v30Admin.CAbbr
            Dim dest As New v30Admin.CAbbr
            ' Defaults are set before the copy, so any property that Transfer leaves untouched
            ' still holds its V30 default.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' This assignment runs after the copy, so the mapped flag from GetEditFlag replaces
            ' anything Transfer wrote into EditFlag.
            dest.EditFlag = UnityToUnity.V32toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
	End Class
End Namespace
