Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network

Imports Src = DRADEVIO.bt.psa.v3.DataObjectV30
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV54


Namespace V30toV54.Admin

    '------------------------------------------------------------------------------
    ''' <summary>
    '''  Collection Convert methods of the admin tool.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para>10.03.24 : Created.</para>
    ''' </history>
    '------------------------------------------------------------------------------
    Public Class CIPFiltering

#Region "Methods - Convert method"
        '-----------------------------------------------------------------------
        '''<summary>
        '''  Convert items from previous version library to current version library.
        '''</summary>
        '''<param name="source">Original library source. (IN)</param>
        '''<param name="dest">Converted library source. (OUT)</param>
        '''<returns>Destination library source. (OUT)</returns>
        '''<histroy>
        '''<para>10.03.24 : Created.</para>
        ''' </histroy>
        '-----------------------------------------------------------------------
        Public Shared Function ConvertItem( _
            ByVal source As Src.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As Dst.Device.AdminSetting.Network.CIPFiltering _
            ) As Dst.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' A passed-in destination is reused. Its IsEnable values are overwritten, but its
            ' range lists are not cleared.
            If (dest Is Nothing) Then dest = New Dst.Device.AdminSetting.Network.CIPFiltering
            With dest

                '-------------
                '  Admission
                '-------------
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended after any already in the list, in source order. An empty
                    ' source list adds nothing, and Index values are copied, not renumbered.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                '------------------------
                '  Rejection 
                '------------------------
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With

            End With

            Return dest
        End Function
#End Region

#Region "Method - Convert list"

        '-----------------------------------------------------------------------
        '''<summary>
        '''  Convert List from previous version library to current version library.
        '''</summary>
        '''<param name="source">Source of the list.</param>
        '''<returns>Destination of the list.</returns>
        '''<histroy>
        '''<para>10.03.24 : Created.</para>
        ''' </histroy>
        '-----------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As Src.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Dst.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The range object itself is always new, even when the caller reuses the outer
            ' destination.
            Dim dest As New Dst.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress

            End With

            Return dest

        End Function
#End Region

    End Class
End Namespace
