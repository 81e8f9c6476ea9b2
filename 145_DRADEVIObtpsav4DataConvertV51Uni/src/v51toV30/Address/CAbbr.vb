' Converts address abbreviation entries from V51 to V30 in two ways. CreateCollection,
' MoveCollection and ConvertItem chain through a V31 intermediate using the V51-to-V31 and
' V31-to-V30 converters. The Convert overloads skip V31: they start from a defaulted V30 object,
' copy members by reflection, and then remap the edit flag.
Imports Marvin = DRADEVIO.bt.psa
Imports v2V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports v2Plugin = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v51toV30.Address

    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV51.Device.Address.CAbbrCollection) As v2V30.Device.Address.CAbbrCollection
            Dim R As v2V30.Device.Address.CAbbrCollection
            Dim T As v3.DataObjectV31.Device.Address.CAbbrCollection

            T = v4.DataConvertV51.UnityToUnity.v51toV31.Address.CAbbr.CreateCollection(sourceList)
            R = v4.DataConvertV51.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(T)

            Return R
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV51.Device.Address.CAbbrCollection, ByRef destList As v2V30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim R As Integer
            Dim T As v3.DataObjectV31.Device.Address.CAbbrCollection

            ' The whole source list is converted to a V31 collection first, and destList and
            ' intStartIndex reach only the V31-to-V30 MoveCollection, whose Integer result is
            ' returned.
            T = v4.DataConvertV51.UnityToUnity.v51toV31.Address.CAbbr.CreateCollection(sourceList)
            R = v4.DataConvertV51.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(T, destList, intStartIndex)

            Return R

        End Function

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.Address.CAbbr, ByRef dest As v2V30.Device.Address.CAbbr) As v2V30.Device.Address.CAbbr
            Dim R As v2V30.Device.Address.CAbbr
            Dim T As v3.DataObjectV31.Device.Address.CAbbr

            T = v4.DataConvertV51.UnityToUnity.v51toV31.Address.CAbbr.ConvertItem(source, Nothing)

            R = v4.DataConvertV51.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(T, dest)

            Return R

        End Function

        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV51.Device.Address.CAbbrCollection) As v2V30.Device.Address.CAbbrCollection
            Dim R As New v2V30.Device.Address.CAbbrCollection

            Dim I As v4.DataObjectV51.Device.Address.CAbbr
            ' Each entry goes through the reflection-based single-item Convert; an empty list
            ' yields an empty new collection, and a Nothing sourceList throws when it is
            ' enumerated.
            For Each I In sourceList
                R.Add(Convert(I))
            Next

            Return R
        End Function

        Public Shared Function Convert(ByVal source As v4.DataObjectV51.Device.Address.CAbbr) As v2V30.Device.Address.CAbbr
            Dim O As Object
            Dim R As New v2V30.Device.Address.CAbbr()
            ' Defaults are set before the transfer so that members Transfer does not write keep
            ' their default values.
            R.SetDefault(True)
            O = R
            ' O refers to the same instance as R, so members written by Transfer are visible
            ' through R.
            CTransferByReflection.Transfer(source, O)
            ' EditFlag is set after the transfer so that the value mapped by GetEditFlag replaces
            ' anything the reflection copy wrote to it.
            R.EditFlag = v4.DataConvertV51.UnityToUnity.v51toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return R
        End Function

    End Class

End Namespace
