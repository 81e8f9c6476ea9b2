' Converts v5.5 address-book groups into v4.01 groups, either one at a time or as a whole
' collection whose order and length match the source. Each group is first given defaults through
' SetDefault(True). It then receives explicit copies of its number, name, send group, member
' abbreviation numbers, model and referral licence, and finally its mapped edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter

Namespace V55toV401.Address
    Public Class CGroupAbbr

#Region "メソッド・関数"
        ''' <summary>
        ''' アドレス帳グループ(旧コラボノード アドレス設定用)
        ''' </summary>
        ''' <param name="sourceList">v5.5の変換元グループコレクション</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV401.Device.Address.CGroupAbbrCollection
            Dim returnValue = New DataObjectV401.Device.Address.CGroupAbbrCollection()

            Dim groupAbbr As DataObjectV55.Device.Address.CGroupAbbr

            For Each groupAbbr In sourceList

                returnValue.Add(Convert(groupAbbr))

            Next

            Return returnValue
        End Function


        ''' <summary>
        ''' アドレス帳グループ(旧コラボノード アドレス設定用)
        ''' </summary>
        ''' <param name="source">v5.5の変換元グループ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV401.Device.Address.CGroupAbbr
            Dim returnValue = New DataObjectV401.Device.Address.CGroupAbbr()
            ' Defaults are applied first so that the explicit assignments below override whatever
            ' SetDefault set.
            returnValue.SetDefault(True)

            ' 設定
            returnValue.GroupAbbrNo = source.GroupAbbrNo
            returnValue.Name = source.Name
            ' 手修正(v4.1)
            returnValue.SendGroup = source.SendGroup
            ' AbbrNoList is replaced with a new list before filling. It therefore holds exactly
            ' the source's member numbers in source order, duplicates included, and is empty for a
            ' group with no members.
            returnValue.AbbrNoList = New DataObjectV401.Device.Address.Parameter.CAbbrNoList ' 手修正(v4.1)
            Dim abbrNo As String
            For Each abbrNo In source.AbbrNoList
                returnValue.AbbrNoList.Add(abbrNo)
            Next
            ' 手修正(v4.1)End
            returnValue.Model = source.Model
            ' All three referral-licence values are copied as they are, unlike the abbreviation
            ' conversion, which fixes the usage and group number.
            returnValue.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            returnValue.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            returnValue.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence


            returnValue.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return returnValue
        End Function
#End Region
    End Class
End Namespace
