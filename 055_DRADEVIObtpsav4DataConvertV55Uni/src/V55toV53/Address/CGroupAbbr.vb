' Converts V55 group-address records to V53 by building each target from SetDefault(True) and
' copying the named fields explicitly. The list overload converts every item in source order, and
' each item's EditFlag is mapped through Common.CCommon.GetEditFlag.
#Region " Option & Import "

Option Strict On
Option Explicit On

Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

#End Region

Namespace V55toV53.Address

    Public Class CGroupAbbr

#Region " Public Method "

        ''' <summary>
        ''' Group Abbr のバージョン間のデータ橋渡しメソッドです。
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As V55.Device.Address.CGroupAbbrCollection _
                                                ) As V53.Device.Address.CGroupAbbrCollection
            Dim result As New V53.Device.Address.CGroupAbbrCollection

            For Each sourceItem As V55.Device.Address.CGroupAbbr In sourceList

                result.Add(Convert(sourceItem))
            Next

            Return result
        End Function
        ''' <summary>
        ''' Group Abbr のバージョン間のデータ橋渡しメソッドです。
        ''' </summary>
        ''' <param name="source">コピー元</param>
        Public Overloads Shared Function Convert(ByVal source As V55.Device.Address.CGroupAbbr _
                                                ) As V53.Device.Address.CGroupAbbr
            Dim Dest As New V53.Device.Address.CGroupAbbr
            Dest.SetDefault(True)   '初期値を設定する

            'バージョン依存項目ではない部分をコピーします。
            With Dest
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup

                ' A fresh list is built and filled one entry at a time, so the V53 item holds its
                ' own list object rather than the V55 one. An empty source list gives an empty
                ' target list.
                .AbbrNoList = New V53.Device.Address.Parameter.CAbbrNoList

                For Each AbbrNo As String In source.AbbrNoList
                    .AbbrNoList.Add(AbbrNo)
                Next
                .Model = source.Model
                ' Unlike the Abbr conversion, all three ReferLicence values are copied from the
                ' source here. They are written into the ReferLicence that Dest already holds.
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence


                'EditFlag項目
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return Dest
        End Function

#End Region

    End Class

End Namespace
