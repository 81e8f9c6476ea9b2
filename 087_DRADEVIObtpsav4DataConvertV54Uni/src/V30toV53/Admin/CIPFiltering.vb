' Converts IP filtering settings from v3 to v4. ConvertItem copies the enable flag of the
' admission and rejection sections, and turns each address range of both sections into a new v4
' range through ConvertList. The destination is created when it is Nothing; otherwise the objects
' it already holds are filled.
Option Strict On
Option Explicit On

Namespace V30toV53.Admin

    Public Class CIPFiltering

#Region " Public Function "

        ''' <summary>
        ''' オブジェクトの変換処理
        ''' </summary>
        ''' <param name="source">設定オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertItem(ByVal source As _
            v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) _
             As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering


            Dim iCnt As Integer = 0

            ' Because dest is ByRef, a newly created object also reaches the caller's variable as
            ' well as the return value.
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                ' 接続許可の設定
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended rather than replaced, in source order, so ranges already
                    ' present in a supplied destination stay ahead of the converted ones; an empty
                    ' source list adds nothing.
                    For iCnt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(iCnt)))
                    Next
                End With

                ' 接続拒否の設定
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For iCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(iCnt)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' リストオブジェクトの変換処理
        ''' </summary>
        ''' <param name="source">設定オブジェクト</param>
        Public Shared Function ConvertList(ByVal source As _
            v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
            As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call builds a fresh range object, and Index, StartAddress and EndAddress are
            ' copied unchanged with no check on their order.
            Dim dest As New v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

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
