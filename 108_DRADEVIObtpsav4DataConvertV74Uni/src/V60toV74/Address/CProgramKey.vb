Namespace V60toV74.Address
'#############################################################################
'# Name    : CProgramKey
'# Date    : 2008/23/04
'#############################################################################
Public Class CProgramKey

    Public Shared Sub ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey _
                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey)

        ' When dest is Nothing, a new program is created and handed back through the ByRef
        ' parameter.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
        dest.ID = source.ID
        dest.Entry = source.Entry
        dest.Type = source.Type

        ' As for groups, destinations are converted only when the new V74 program already has a
        ' DestinationCollection. Otherwise they are not carried over.
        If Not dest.Detail.DestinationCollection Is Nothing Then
            With dest.Detail
                Dim converter As New DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V60toV74.Misc.CDestinationCollection

                .DestinationCollection = converter.ConvertCollection(source.Detail.DestinationCollection _
                                                                                               , .DestinationCollection)
            End With
        End If

    End Sub

    Public Shared Function Convert(ByVal _Source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKeyCollection) _
     As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection

        Convert = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection
        Dim Item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
        Dim ProgramKey As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey

        ' One new V74 program is made per source program, in source order. _Source must not be
        ' Nothing; DataDatatoV74 checks this before calling.
        For Each ProgramKey In _Source
            Item = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
            Call ConvertItem(ProgramKey, Item)
            Convert.Add(Item)
        Next

    End Function

End Class
End Namespace
