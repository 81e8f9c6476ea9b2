' Copies IP filtering settings from V53 to V52. The Admission and Rejection sections each carry an
' enable flag and a list of address ranges, and ConvertItem turns each range into a new V52 range
' object through ConvertList.
#Region " Option Definitions "
Option Strict On
Option Explicit On
#End Region
Imports UnityV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports UnityV52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device

Namespace V53toV52.Admin
    Public Class CIPFiltering
#Region " Implements or Inherits "
#End Region

#Region " Defienes "
#End Region

#Region " Shared Methods "

#Region " ConvertItem "
        ''' <summary>
        '''IPフィルタリング情報を設定する
        ''' </summary>
        ''' <param name="source">移動元のIPフィルタリング情報</param>
        ''' <param name="dest">移動先のIPフィルタリング情報</param>
        ''' <returns>設定後のIPフィルタリング情報</returns>
        Public Shared Function ConvertItem(ByVal source As UnityV53.AdminSetting.Network.CIPFiltering, ByRef dest As UnityV52.AdminSetting.Network.CIPFiltering) As UnityV52.AdminSetting.Network.CIPFiltering
            ' Loop counter shared by both range loops; each For resets it.
            Dim cnt As Integer = 0

            ' A Nothing dest gets a new object, which the caller also receives through ByRef; a
            ' given dest is filled in place and also returned.
            If (dest Is Nothing) Then dest = New UnityV52.AdminSetting.Network.CIPFiltering

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so ranges already on a passed-in dest
                    ' stay ahead of the copied ones; an empty source list adds none.
                    For cnt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(cnt)))
                    Next cnt
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For cnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(cnt)))
                    Next cnt
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        '''アドレスフィルタリング情報を設定する
        ''' </summary>
        ''' <param name="sourceList">移動元のアドレス範囲</param>
        ''' <returns>移動先のアドレス範囲</returns>
        Public Shared Function ConvertList(ByVal sourceList As UnityV53.AdminSetting.Network.Parameter.CFilteringAddressRange) As UnityV52.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The returned range is a new V52 object holding the same Index, StartAddress and
            ' EndAddress as the single V53 range given.
            Dim dest As New UnityV52.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function
#End Region

#End Region

    End Class
End Namespace
