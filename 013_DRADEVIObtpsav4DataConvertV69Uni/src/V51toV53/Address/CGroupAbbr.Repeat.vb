' Converts a V51 group-abbreviation collection to V53. The public Convert walks the source in
' order and passes each element to the private overload, which copies Index, Entry and AbbrIndex
' into a new V53 object.
Namespace V51toV53.Address
    Public Class CGroupAbbr
        '2015/08/06 ++ Add for V53 Address
        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CGroupAbbrCollection) As DataObjectV53.Device.Address.CGroupAbbrCollection
            ' Assigning to the function name sets the return value. An empty source leaves this
            ' new collection empty.
            Convert = New DataObjectV53.Device.Address.CGroupAbbrCollection
            Dim index As Integer
            With Convert
                For index = 0 To source.Count - 1
                    Convert.Add(CGroupAbbr.Convert(source.Item(index)))
                Next
            End With
        End Function

        ''' <summary>
        ''' The compiler picks this overload over the collection one by the element parameter type.
        ''' </summary>
        Private Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CGroupAbbr) As DataObjectV53.Device.Address.CGroupAbbr
            Convert = New DataObjectV53.Device.Address.CGroupAbbr
            With Convert
                .Index = source.Index
                .Entry = source.Entry

                'abbrit
                .AbbrIndex = source.AbbrIndex

            End With
        End Function
        '2015/08/06 -- Add for V53 Address
    End Class
End Namespace
