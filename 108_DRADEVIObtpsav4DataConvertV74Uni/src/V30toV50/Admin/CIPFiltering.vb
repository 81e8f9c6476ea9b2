' Converts a V30 IP filtering setting to V50 by filling a destination object, which is created
' when the caller passes none. ConvertItem fills the admission part first and then the rejection
' part. For each part it copies the enable flag and turns every source address range into a new
' V50 range through ConvertList. The filled object is returned and is also left in the ByRef
' argument.
Namespace V30toV50.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' V30をV50にコンバートします。
        ''' オブジェクトが無かった場合は生成してから変換します。
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0

            ' dest is ByRef, so a newly created object also replaces the caller's Nothing.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering

            With dest

                Dim objAdmission As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CAdmission
                ' dest.Admission is filled in place and must not be Nothing, or the next
                ' assignment throws NullReferenceException.
                objAdmission = .Admission
                objAdmission.IsEnable = source.Admission.IsEnable
                ' Converted ranges are appended after any entries the list already holds, and
                ' nothing is cleared first. With 2 source ranges the loop runs for indices 0 and
                ' 1; with an empty list it runs zero times.
                For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    objAdmission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                Next
                objAdmission = Nothing

                Dim objRejection As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CRejection
                objRejection = .Rejection
                objRejection.IsEnable = source.Rejection.IsEnable
                For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    objRejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                Next
                objRejection = Nothing

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a fresh V50 range for every call and copies only Index, StartAddress and
        ''' EndAddress.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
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
