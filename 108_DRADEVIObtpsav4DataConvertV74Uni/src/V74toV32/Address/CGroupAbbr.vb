' Builds V32 group-destination records from V74 ones. The collection overload passes each element
' through the single-item overload and adds the results in source order. The single-item overload
' starts from a defaulted V32 object. It then copies the group number, name, send group, member
' numbers, model, reference licence and edit flag onto that object.
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV74.Common


Namespace V74toV32.Address

    ''' <summary>
    ''' CGroupAbbrCollectionクラスを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' CAbbrCollectionを変換します。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV74.Device.Address.CGroupAbbrCollection) As v3.DataObjectV32.Device.Address.CGroupAbbrCollection
            ' A new collection is returned on every call, so an empty source yields an empty V32
            ' collection rather than Nothing.
            Dim destList As v3.DataObjectV32.Device.Address.CGroupAbbrCollection = New v3.DataObjectV32.Device.Address.CGroupAbbrCollection

            For Each itemSource As v4.DataObjectV74.Device.Address.CGroupAbbr In sourceList
                destList.Add(CGroupAbbr.Convert(itemSource))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' CGroupAbbrを変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As v4.DataObjectV74.Device.Address.CGroupAbbr) As v3.DataObjectV32.Device.Address.CGroupAbbr
            Dim dest As v3.DataObjectV32.Device.Address.CGroupAbbr = New v3.DataObjectV32.Device.Address.CGroupAbbr()
            ' Defaults are applied first so that each member copied below overrides them, while
            ' members this method does not copy keep their SetDefault values.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            'V11->V32だとModelの情報が必要なのでセットする
            dest.AbbrNoList = New v3.DataObjectV32.Device.Address.Parameter.CAbbrNoList
            ' AbbrNoList was just replaced by a new list, and it is filled string by string, so
            ' the V32 record does not share the V74 list instance.
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next
            dest.Model = source.Model

            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' The V74 and V32 edit flags are separate enum types, so the value is mapped through
            ' CCommon.GetEditFlag instead of being assigned directly.
            dest.EditFlag = v4.DataConvertV74.UnityToUnity.V74toV32.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
