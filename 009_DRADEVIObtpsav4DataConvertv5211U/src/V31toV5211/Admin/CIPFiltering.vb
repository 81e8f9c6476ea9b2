' Converts V31 IP filtering settings, an admission part and a rejection part, each with an enable
' switch and a list of address ranges, into the V5211 form. ConvertItem copies both enable
' switches and turns every source range into a new V5211 range object through ConvertList.
Option Strict On
Option Explicit On


Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter
Imports v3DOC = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network
Imports v4DOV5211 = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network

Namespace V31toV5211.Admin
    '-----------------------------------------------------------------------------
    ' 機能：フィルタリングのオブジェクト(v5.00) をユニティ用に変換する。
    '-----------------------------------------------------------------------------
    Public Class CIPFiltering

        '-----------------------------------------------------------------------------
        ' 機能：フィルタリング情報の変換を行う
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As v3DOC.CIPFiltering, _
                                            ByRef dest As v4DOV5211.CIPFiltering) As v4DOV5211.CIPFiltering

            Dim intIndex As Integer = 0

            ' A Nothing dest is replaced by a new object that reaches the caller through the ByRef
            ' parameter.
            If dest Is Nothing Then
                dest = New v4DOV5211.CIPFiltering()
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended after whatever dest's list already holds; nothing is
                    ' cleared first. Reusing a filled dest therefore produces a longer list.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        Call .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next

                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        Call .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next

                End With

            End With

            ConvertItem = dest

        End Function

        '-----------------------------------------------------------------------------
        ' 機能：フィルタリングアドレスの変換を行う
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal _
                                            source As v3DOC.Parameter.CFilteringAddressRange) As v4DOV5211.Parameter.CFilteringAddressRange

            ' A new range object is made for every call, so the destination never shares a range
            ' object with the source. Index and both addresses are copied as is.
            Dim dest As New v4DOV5211.Parameter.CFilteringAddressRange()

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            ConvertList = dest

        End Function
    End Class
End Namespace
