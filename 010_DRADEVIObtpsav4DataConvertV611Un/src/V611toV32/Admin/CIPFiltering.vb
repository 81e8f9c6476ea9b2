' Converts IP filtering settings from the V611 data objects to V32 ones. ConvertItem copies the
' admission and rejection enable flags and passes every address range of each list through
' ConvertList. ConvertList builds a new v3 range holding the index and the start and end
' addresses.
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV611.Common

Namespace V611toV32.Admin

    ''' <summary>
    ''' CIPFilteringクラスを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

#Region "Publicメソッド"

        ''' <summary>
        ''' １項目を変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering

            ' カウンタ
            Dim Count As Integer = 0

            ' 新しいインスタンスを生成します。
            If dest Is Nothing Then
                ' dest is ByRef, so a Nothing variable passed in receives the new instance as well
                ' as the return value.
                dest = New v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                ' Admissionプロパティ
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' AddressRangeListプロパティ
                    For Count = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended, so any ranges already in a passed-in dest stay
                        ' ahead of the copied ones; an empty source list runs the loop zero times
                        ' (0 To -1).
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList.Item(Count)))
                    Next
                End With

                ' Rejectionプロパティ
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' AddressRangeListプロパティ
                    For Count = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' Rejection ranges are handled the same way as admission ranges and keep
                        ' source order.
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList.Item(Count)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 定義の変換を行う
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call returns a new range object, so the v3 list never shares range instances
            ' with the source.
            Dim destList As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                New v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function

#End Region

    End Class

End Namespace
