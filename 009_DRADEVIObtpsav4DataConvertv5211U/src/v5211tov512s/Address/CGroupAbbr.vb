' Converts group abbreviated-address entries from V5211 to V512s objects, either one item or a
' whole collection in source order. Each item starts from SetDefault(True) and then takes the
' group number, name, send group, model and member number list, with the edit flag mapped through
' Common.CCommon.GetEditFlag.
Namespace v5211tov512s.Address

    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CGroupAbbrCollection) As DataObjectV512s.Device.Address.CGroupAbbrCollection
            'Output Var
            Dim result As New DataObjectV512s.Device.Address.CGroupAbbrCollection()
            Dim s As DataObjectV5211.Device.Address.CGroupAbbr

            'Add item to Output's list
            For Each s In sourceList
                result.Add(Convert(s))
            Next

            Return result

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CGroupAbbr) As DataObjectV512s.Device.Address.CGroupAbbr

            'Create new CGroupAbbr
            Dim result As New DataObjectV512s.Device.Address.CGroupAbbr()

            'Set item use default
            result.SetDefault(True)
            result.GroupAbbrNo = source.GroupAbbrNo
            result.Name = source.Name
            result.SendGroup = source.SendGroup

            ' A new list replaces the one left by SetDefault, and member numbers are appended one
            ' by one in source order. Duplicates are kept, and an empty source list gives an empty
            ' list.
            result.AbbrNoList = New DataObjectV512s.Device.Address.Parameter.CAbbrNoList
            Dim sourceabbrno As String
            For Each sourceabbrno In source.AbbrNoList
                result.AbbrNoList.Add(sourceabbrno)
            Next
            result.Model = source.Model
            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return result
        End Function
    End Class

End Namespace
