' Converts V41 group abbreviation entries into V72 ones. The collection overload maps each entry
' in source order through the item overload, which starts from V72 defaults and copies the group's
' fields explicitly.
Option Strict On
Option Explicit On
Imports OBJV41A = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports OBJV72A = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports OBJV72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V41toV72.Address

    Public Class CGroupAbbr

        ''' <summary>
        ''' CGroupAbbrCollectionをDV41 → DV72対応へ変換する。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks>重複チェックを行わない。</remarks>
        Public Shared Function Convert(ByVal sourceList As OBJV41A.CGroupAbbrCollection) As OBJV72A.CGroupAbbrCollection

            Dim listConverted As New OBJV72A.CGroupAbbrCollection

            For Each source As OBJV41A.CGroupAbbr In sourceList

                listConverted.Add(Convert(source))

            Next

            Return listConverted

        End Function

        ''' <summary>
        ''' CGroupAbbrをDV41→DV72対応版へ変換する。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks>生成後、DefaultセットしてからSourceのプロパティをCopyする。</remarks>
        Public Shared Function Convert(ByVal source As OBJV41A.CGroupAbbr) As OBJV72A.CGroupAbbr

            Dim dest As New OBJV72A.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            'All data are copy even the item that not exist in low version. 
            dest.AbbrNoList = New OBJV72.Device.Address.Parameter.CAbbrNoList
            For Each AbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(AbbrNo)
            Next

            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source. This
            ' requires SetDefault to leave dest.ReferLicence non-null.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' Mapped through GetEditFlag because the V41 and V72 edit flag types differ.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
