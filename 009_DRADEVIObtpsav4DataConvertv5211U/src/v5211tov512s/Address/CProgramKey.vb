' Converts program-key entries from V5211 to V512s objects. Each item starts from SetDefault(True)
' values, is filled by CTransferByReflection.Transfer, and then has its edit flag mapped through
' Common.CCommon.GetEditFlag. The collection overload converts every entry in source order.
Namespace v5211tov512s.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CProgramKeyCollection) As DataObjectV512s.Device.Address.CProgramKeyCollection
            'Output Var
            Dim result As New DataObjectV512s.Device.Address.CProgramKeyCollection()
            Dim s As DataObjectV5211.Device.Address.CProgramKey

            'Add item to Output's list
            For Each s In sourceList
                result.Add(Convert(s))
            Next

            Return result

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CProgramKey) As DataObjectV512s.Device.Address.CProgramKey

            Dim objResult As Object
            'Declare Result
            Dim result As New DataObjectV512s.Device.Address.CProgramKey()

            'Set item use default
            result.SetDefault(True)
            objResult = result
            CTransferByReflection.Transfer(source, objResult)

            ' Set after Transfer, so the mapped flag replaces whatever value EditFlag held before
            ' this line.
            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return result
        End Function
    End Class
End Namespace
