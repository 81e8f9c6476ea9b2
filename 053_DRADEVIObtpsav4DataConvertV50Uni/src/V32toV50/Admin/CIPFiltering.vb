' Converts V32 IP filtering settings into the V50 IP filtering object. ConvertItem copies the
' admission and rejection enable flags and passes each address range to ConvertList, which builds
' a new V50 range with the index, start and end address copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace V32toV50.Admin

    ''' <summary>
    ''' ╩аЙ╣IPеєеде╦едеєе░
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' рае│е╟едеузеєе╔еще║
        ''' </summary>
        ''' <param name="source">╤╙╟▀╩ц¤р╟</param>
        ''' <param name="dest">рае│е╟едеузеєе╔р╟</param>
        ''' <returns>рае│е╟едеузеєе╔р╟</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering

            Dim idx As Integer = 0

            ' A Nothing dest is replaced by a new object; otherwise the existing one is filled and
            ' returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                ' Admission and Rejection are written in place, so they must already exist on
                ' dest.
                With .Admission

                    '╩ЙИ╫ет╧╒╝╩
                    .IsEnable = source.Admission.IsEnable

                    '╠╓╟╒╜к©
                    For idx = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended to the dest list in source order, and entries
                        ' already there are not cleared first, so reusing a filled dest adds to
                        ' its list. An empty source list makes the loop 0 To -1, which does not
                        ' run.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(idx)))
                    Next


                End With


                With .Rejection

                    '╩ЙИ╫ет╧╒╝╩
                    .IsEnable = source.Rejection.IsEnable

                    '╠╓╟╒╜к©
                    For idx = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' Rejection ranges get the same handling as admission ranges.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(idx)))
                    Next

                End With

            End With

            Return dest

        End Function


        ''' <summary>
        ''' Саеєевеєесебедеузеєеєесеєевеєеббраблесеєевеєесерйеревеєесеєе░
        ''' </summary>
        ''' <param name="source">╤╙╟▀╩ц¤р╟</param>
        ''' <returns>рае│е╟едеузеєе╔р╟</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call returns a new V50 range object, independent of any list it is later added
            ' to.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest

                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress

            End With

            Return dest

        End Function

    End Class


End Namespace
