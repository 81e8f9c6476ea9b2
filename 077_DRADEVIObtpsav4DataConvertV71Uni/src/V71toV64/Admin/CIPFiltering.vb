' Copies the IP filtering settings from a V71 object onto a V64 one, treating the admission list
' and the rejection list the same way. ConvertItem copies each block's enable flag and hands every
' address range to ConvertList. It writes into the Admission and Rejection objects already on
' dest, so these must exist. When dest is Nothing, a new instance is created and, because dest is
' ByRef, the caller's variable receives it.
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV64.Common

Namespace V71toV64.Admin
    ''' <summary>
    ''' IPフィルタリング設定
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V71.CIPFiltering _
                                   , ByRef dest As V64.CIPFiltering) As V64.CIPFiltering
            Dim intIndex = 0

            If (dest Is Nothing) Then
                dest = New V64.CIPFiltering()
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, not replaced, so entries already in dest remain: two
                    ' existing plus three from V71 gives five. An empty source list makes the loop
                    ' run from 0 to -1 with no passes.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next

                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Returns a new V64 range with Index, StartAddress and EndAddress copied unchanged and no
        ''' check on their order.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V71.Parameter.CFilteringAddressRange) As V64.Parameter.CFilteringAddressRange
            Dim retList As New V64.Parameter.CFilteringAddressRange()

            With retList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return retList
        End Function

    End Class
End Namespace
