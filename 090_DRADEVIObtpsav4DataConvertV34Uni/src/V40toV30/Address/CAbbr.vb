' Converts V40 CAbbr address entries to V30 by two routes. CreateCollection, MoveCollection and
' ConvertItem go through V31, calling the V40-to-V31 converter and then the V31-to-V30 one. The
' two Convert overloads instead map V40 straight to V30: they copy matching properties by
' reflection onto a defaulted object, then translate the edit flag. The collection Convert calls
' the single-item Convert once per entry.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V40toV30.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV40.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection

            'V40 -> V31
            Dim taget As v3.DataObjectV31.Device.Address.CAbbrCollection = V40toV31.Address.CAbbr.CreateCollection(sourceList)

            'V31 -> V30
            CreateCollection = V31toV30.Address.CAbbr.CreateCollection(taget)

        End Function

        ''' <summary>
        ''' A full V31 collection is built first; destList and intStartIndex are used only by the
        ''' V31-to-V30 stage.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            'V40 -> V31
            Dim taget As v3.DataObjectV31.Device.Address.CAbbrCollection = V40toV31.Address.CAbbr.CreateCollection(sourceList)

            'V31 -> V30
            Return V31toV30.Address.CAbbr.MoveCollection(taget, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr

            'V40 -> V31
            Dim middle As v3.DataObjectV31.Device.Address.CAbbr = V40toV31.Address.CAbbr.ConvertItem(source, Nothing)

            'V31 -> V30
            Return V31toV30.Address.CAbbr.ConvertItem(middle, dest)


        End Function

        ''' <summary>
        ''' V40 to V30
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV40.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection

            Dim dest As New v3.DataObjectV30.Device.Address.CAbbrCollection

            Dim item As v4.DataObjectV40.Device.Address.CAbbr
            For Each item In sourceList
                ' Each entry goes through the single-item overload, so order is kept and every
                ' entry gets the same default-then-copy handling; an empty source gives an empty
                ' collection.
                dest.Add(Convert(item))
            Next item

            Return dest

        End Function

        ''' <summary>
        ''' V40 to V30
        ''' </summary>
        Public Shared Function Convert(ByVal source As v4.DataObjectV40.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr

            Dim dest As New v3.DataObjectV30.Device.Address.CAbbr
            ' Defaults come first so members the reflection copy does not fill keep default
            ' values.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CType(dest, Object))

            ' EditFlag is set after the reflection copy, so the value from GetEditFlag overrides
            ' anything the copy wrote.
            dest.EditFlag = V40toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
