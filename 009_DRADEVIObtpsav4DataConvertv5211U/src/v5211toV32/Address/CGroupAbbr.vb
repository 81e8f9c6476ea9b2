' Converts v5211 address groups into v3.2 groups. The collection overload converts each group in
' order through the single-item overload. That overload starts from defaults, copies number, name,
' send group, member list and model field by field, and maps EditFlag through CCommon.GetEditFlag.
Imports PluginInterface

Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v3.DataObjectV32

Namespace v5211toV32.Address
    ''' <summary>
    ''' 複数のグループクラスを変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' 複数のグループクラスを変換する
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV5211.Device.Address.CGroupAbbrCollection) As v3.DataObjectV32.Device.Address.CGroupAbbrCollection
            Dim destList As New v3.DataObjectV32.Device.Address.CGroupAbbrCollection

            For Each item As v4.DataObjectV5211.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(item))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' グループクラスを変換する
        ''' </summary>
        Public Shared Function Convert(ByVal source As v4.DataObjectV5211.Device.Address.CGroupAbbr) As v3.DataObjectV32.Device.Address.CGroupAbbr
            Dim dest As New v3.DataObjectV32.Device.Address.CGroupAbbr

            ' Defaults are set first, so target members not assigned below keep default values.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new member list is built and every source number is appended in order, duplicates
            ' included, so the target never shares the source list. An empty source list leaves it
            ' empty.
            dest.AbbrNoList = New v3.DataObjectV32.Device.Address.Parameter.CAbbrNoList()
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model

            ' EditFlagは手動転記
            dest.EditFlag = v4.DataConvertv5211.UnityToUnity.v5211toV32.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
