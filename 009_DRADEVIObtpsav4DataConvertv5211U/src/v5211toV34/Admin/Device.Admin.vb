' Converts the IP filtering settings of the V5211 admin model into the V34 model. ConvertItem
' copies the admission and rejection switches and hands each address range to ConvertList, which
' builds a new V34 range from Index, StartAddress and EndAddress.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV34.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Admin.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Admin
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace v5211toV34.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' 個別コンバートメソッド
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト(defaultはnull)</param>
        ''' <returns>変換後のオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DataObjectV34.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' A caller-supplied dest is filled in place and returned; a new object is created only
            ' when dest is Nothing.
            If dest Is Nothing Then

                dest = New DataObjectV34.Device.AdminSetting.Network.CIPFiltering

            End If

            With dest

                'Admission/Rejection
                With .Admission

                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to whatever dest's list already holds, and the list is
                    ' not cleared first. Converting a source with three ranges into a dest that
                    ' already has two leaves five, and an empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))

                    Next

                End With

                With .Rejection

                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))

                    Next

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' AddressRangeコレクションコンバートメソッド
        ''' </summary>
        ''' <param name="sourceList">変換元のオブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Despite its name, handles a single range. Each call returns a new object, so source
            ' and result share no range instance.
            Dim dest As New DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest

                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return dest

        End Function

    End Class

End Namespace
