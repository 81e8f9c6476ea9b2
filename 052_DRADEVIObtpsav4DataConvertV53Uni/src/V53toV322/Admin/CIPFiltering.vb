' Converts V53 IP filtering settings into the V322 form. ConvertItem fills a destination object,
' creating one when the caller passes Nothing. It copies the enable flag of both the Admission and
' the Rejection part and turns each address range into a new V322 range through ConvertList. No
' edit flag or defaults are applied here.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter


Namespace V53toV322.Admin
    Public Class CIPFiltering

        ''' ********************************************************************************
        ''' <summary>
        ''' IPFilteringアイテム変換
        ''' </summary>
        ''' <param name="source">変換元のデータ情報</param>
        ''' <param name="dest">変換後のデータ情報</param>
        ''' <returns>変換後のデータ情報</returns>
        ''' <remarks>
        ''' <para>Historyt: </para>
        ''' </remarks>
        ''' ********************************************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering,
                                          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering

            ' One counter serves both range loops below.
            Dim i As Integer = 0

            ' dest is ByRef, so a new object created here also replaces the caller's Nothing; a
            ' supplied dest is filled in place.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            End If


            With dest

                ' Admission
                With .Admission

                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to whatever dest's list already holds, and the list is
                    ' not cleared first, so a new dest ends with exactly the source ranges in
                    ' source order. For example, two source ranges run i from 0 to 1, and an empty
                    ' list runs the loop zero times.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next

                End With

                ' Rejection
                With .Rejection

                    ' Rejection is handled like Admission, with its own enable flag and range
                    ' list.
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next

                End With

            End With

            Return dest

        End Function
        ''' ********************************************************************************
        ''' <summary>
        ''' ListField毎のデータ変換
        ''' </summary>
        ''' <param name="sourceList">変換元のデータコレクション</param>
        ''' <returns>変換後のデータコレクション</returns>
        ''' <remarks>
        ''' <para>Historyt: </para>
        ''' </remarks>
        ''' ********************************************************************************
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call makes a new range object, so dest and source never share range instances;
            ' Index, StartAddress and EndAddress are copied unchanged.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function
    End Class

End Namespace
