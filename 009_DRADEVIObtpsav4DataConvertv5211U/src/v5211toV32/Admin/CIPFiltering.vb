' Converts the v5211 IP filter setting, made of an admission list and a rejection list each with
' an enable flag, into the v3.2 form. ConvertItem copies each flag and passes every address range
' of both lists through ConvertList, which builds a new v3.2 range from the index and the start
' and end addresses.
Imports PluginInterface


Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v3.DataObjectV32

Namespace v5211toV32.Admin
    ''' <summary>
    ''' IPフィルタクラスを変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering


        ''' <summary>
        ''' IPフィルタクラスを変換する
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' Creates the target when it is Nothing; because dest is ByRef, the caller receives
            ' the new object.
            If dest Is Nothing Then
                dest = New v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended rather than replacing existing ones, so a target that
                    ' already holds ranges keeps them and gains the source's ranges after them.
                    ' With an empty source list, Count - 1 is -1 and the loop does not run.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The same append rule applies as for the admission list, so the rejection
                    ' ranges keep their source order after any existing entries.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' IPアドレスを変換する
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Always a new range object, so the target lists never hold source objects.
            Dim destList As New v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With


            Return destList
        End Function

    End Class
End Namespace
