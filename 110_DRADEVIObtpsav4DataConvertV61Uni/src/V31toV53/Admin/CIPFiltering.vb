' Converts IP address filtering settings from the V31 object model to the V53 one. ConvertItem
' copies the enable flag of both the admission part and the rejection part. It then passes each
' source address range to ConvertList, which returns a new V53 range with the same index, start
' address and end address. The converted ranges are added to the lists that dest already holds.
#Region " Imports "

Imports System
Imports System.Linq
Imports V30OBJ = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31OBJ = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V53OBJ = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V31CONV = DRADEVIO.bt.psa.v3.DataConvertV31

#End Region

Namespace V31toV53.Admin

    Public Class CIPFiltering

#Region " Public Function "

        ''' <summary>
        ''' IPアドレスフィルタリング項目情報作成処理（V3.1->V5.3 任意)
        ''' 指定されたIPアドレスフィルタリング項目情報{02.36 コレクションデータ.html}を生成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As V31OBJ.Device.AdminSetting.Network.CIPFiltering _
                                                     , ByRef dest As V53OBJ.Device.AdminSetting.Network.CIPFiltering) _
                                             As V53OBJ.Device.AdminSetting.Network.CIPFiltering

            Dim intCnt As Integer = 0

            ' dest is ByRef, so when Nothing is passed, the new object created here also reaches
            ' the caller's variable.
            If dest Is Nothing Then
                dest = New V53OBJ.Device.AdminSetting.Network.CIPFiltering
            End If


            'V3.1=>_V5.3へ変換処理
            With dest

                'V3.1から受信許可範囲とメールのRx電子証明書確認の属性構造が変更されたため、有効にならなかった不具合を修正
                '   2010/09/27
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' The list is appended to and never cleared. With 3 source ranges the loop
                    ' runs 0 To 2 and adds 3 items after any already in dest. An empty source list
                    ' gives 0 To -1, so nothing is added.
                    For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCnt)))
                    Next
                End With


                With .Rejection
                    ' Rejection follows the same steps as admission, so its ranges also keep the
                    ' source order.
                    .IsEnable = source.Rejection.IsEnable
                    For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCnt)))
                    Next
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' IPアドレスフィルタリング許可リスト項目情報作成処理（V3.1->V5.3 任意)
        ''' 指定されたIPアドレスフィルタリング項目情報{02.36 コレクションデータ.html}から
        ''' IPアドレスフィルタリング許可リスト項目情報{02.36 コレクションデータ.html}を一件生成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As V31OBJ.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                        As V53OBJ.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call builds a new range object, so dest never holds source's range objects. The
            ' three values are copied unchanged.
            Dim result As New V53OBJ.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With result
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return result

        End Function

#End Region ' Public Function

    End Class

End Namespace
