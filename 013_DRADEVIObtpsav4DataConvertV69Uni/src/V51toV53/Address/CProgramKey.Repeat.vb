' Converts a V51 program-key collection to V53. The public Convert walks the source in order and
' passes each element to the private overload, which copies Index, Entry and AbbrIndex into a new
' V53 program key.
Namespace V51toV53.Address
    Public Class CProgramKey
        '2015/08/07 ++ add for V53 Address
        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CProgramKeyCollection) As DataObjectV53.Device.Address.CProgramKeyCollection
            ' The function name holds the result. With an empty source the loop is skipped and an
            ' empty collection is returned.
            Convert = New DataObjectV53.Device.Address.CProgramKeyCollection
            Dim index As Integer
            With Convert
                For index = 0 To source.Count - 1
                    Convert.Add(CProgramKey.Convert(source.Item(index)))
                Next
            End With
        End Function

        ''' <summary>
        ''' This overload is chosen by its single-element parameter type.
        ''' </summary>
        Private Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CProgramKey) As DataObjectV53.Device.Address.CProgramKey
            Convert = New DataObjectV53.Device.Address.CProgramKey
            With Convert
                .Index = source.Index
                .Entry = source.Entry

                'abbrit
                .AbbrIndex = source.AbbrIndex
            End With
        End Function
        '2015/08/07 -- add for V53 Address
    End Class

End Namespace
