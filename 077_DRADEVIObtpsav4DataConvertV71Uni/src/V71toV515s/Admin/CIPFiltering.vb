' Copies IP filtering settings from V71 to V515s for both the admission list and the rejection
' list. ConvertItem fills a caller-supplied object or creates one, copies each list's enable
' switch, and appends one converted range per source range through ConvertList.
Imports DO512 = DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DO69 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V71toV515s.Admin
    ''' <summary>
    ''' Converts the IP address filtering settings, with admission and rejection lists, from V71 to
    ''' V515s.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>項目を変換する</summary>
        ''' <param name="source">変換元項目</param>
        ''' <param name="dest">変換先項目</param>
        ''' <returns>変換後項目</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DO69.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DO512.Device.AdminSetting.Network.CIPFiltering) _
                                            As DO512.Device.AdminSetting.Network.CIPFiltering
            Dim ct As Integer = 0

            ' dest is ByRef, so a newly created object also lands in the caller's variable.
            If dest Is Nothing = True Then

                dest = New DO512.Device.AdminSetting.Network.CIPFiltering

            End If

            With dest

                ' 加入を許可するアドレスのリスト
                With .Admission

                    ' アドレスの有効設定
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, not replaced: if dest already holds 1 range and the
                    ' source has 2, the result holds 3. An empty source list adds nothing.
                    For ct = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(ct)))
                    Next

                End With

                ' 加入を拒否するアドレスのリスト
                With .Rejection

                    ' アドレスの有効設定
                    .IsEnable = source.Rejection.IsEnable

                    ' The rejection list follows the same appending rule, and it is converted
                    ' independently of the admission list.
                    For ct = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(ct)))
                    Next

                End With

            End With

            Return dest

        End Function

        ''' <summary>リストを変換する</summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換後リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DO69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                            As DO512.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' ConvertList takes one range entry, not a list, and returns a new object each time;
            ' Index is carried over so entries keep their numbers.
            Dim destList As New DO512.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList

                'インデックス
                .Index = sourceList.Index

                'ＩＰアドレスフィルタリング開始IPアドレス
                .StartAddress = sourceList.StartAddress

                'ＩＰアドレスフィルタリング終了IPアドレス
                .EndAddress = sourceList.EndAddress

            End With

            Return destList

        End Function

    End Class
End Namespace
