' Converts V611 group address entries to V72 by copying members explicitly. The collection
' overload passes each source item to the single-item overload. That overload starts from a
' defaulted V72 object and copies the group number, name, send group, member number list, model
' and all three ReferLicence values. It then maps EditFlag through CCommon.GetEditFlag.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address

Namespace V611toV72.Address

    ''' <summary>
    ''' Convert for CGroupAbbr
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' Convert for CGroupAbbrCollection(複数なので案内するただの葉巻)
        ''' </summary>
        ''' <param name="sourceList">CGroupAbbrCollection</param>
        ''' <returns>CGroupAbbrCollection</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV611.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection
            ' Output follows sourceList one to one in order, and an empty list gives an empty
            ' collection.
            Dim dest As New DataObjectV72.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV611.Device.Address.CGroupAbbr In sourceList

                dest.Add(Convert(source))

            Next

            Return dest

        End Function


        ''' <summary>
        ''' Convert for CGroupAbbr(本当に仕事してる方) 
        ''' </summary>
        ''' <param name="source">CGroupAbbr</param>
        ''' <returns>CGroupAbbr</returns>
        Public Shared Function Convert(ByVal source As DataObjectV611.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV72.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list replaces whatever SetDefault left. Each member number string is then
            ' appended in source order, so duplicates and order are kept.
            dest.AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList
            For Each work1 As String In source.AbbrNoList
                dest.AbbrNoList.Add(work1)
            Next

            dest.Model = source.Model

            'ファイアウォール透過制限機能
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source.
            ' dest.ReferLicence must already be non-Nothing after SetDefault, since it is not
            ' created here.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = DataConvertV72.UnityToUnity.V611toV72.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
