' Converts V54 address-group entries to V611, either one at a time or as a whole collection kept
' in source order. Each new item starts from SetDefault(True). It then gets the group number,
' name, send group, member number list, model and send-permission settings by explicit assignment,
' and its EditFlag is mapped through CCommon.GetEditFlag.
Option Strict On

Imports System

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V54toV611.Common
Imports KmV61 = DRADEVIO.bt.psa.v4.dataObjectV611
Imports KmV54 = DRADEVIO.bt.psa.v4.dataObjectV54

Namespace V54toV611.Address
    Public Class CGroupAbbr
        ''' <summary>
        '''変換処理(複数アイテム用)
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As KmV54.Device.Address.CGroupAbbrCollection _
                                    ) As KmV61.Device.Address.CGroupAbbrCollection

            Dim destList As New KmV61.Device.Address.CGroupAbbrCollection

            For Each source As KmV54.Device.Address.CGroupAbbr In sourceList
                '各アイテムを１件変換する
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' バージョンアップ時のアイテムごとに変換処理
        ''' </summary>
        Public Shared Function Convert( _
                    ByVal source As KmV54.Device.Address.CGroupAbbr _
                                ) As KmV61.Device.Address.CGroupAbbr
            Dim dest As New KmV61.Device.Address.CGroupAbbr
            ' クラスの初期化
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' The member list is rebuilt as a new V611 list, one number string at a time in source
            ' order, so an empty source list gives an empty list rather than Nothing.
            dest.AbbrNoList = New KmV61.Device.Address.Parameter.CAbbrNoList()
            For Each strAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbrNo)
            Next

            dest.Model = source.Model

            '送信権限情報
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
