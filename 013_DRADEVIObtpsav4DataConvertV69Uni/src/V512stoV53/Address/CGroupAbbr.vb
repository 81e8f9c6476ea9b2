' Converts V512s address-book group entries into V53 entries. The list overload converts each
' entry in order, with no filtering, giving one result per source entry. The item overload starts
' from a defaulted object and copies the group's fields explicitly, and it rebuilds the member
' number list. Unlike the CAbbr conversion, all three ReferLicence values here are taken from the
' source.
Imports DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address
Imports DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address
Imports DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common
Imports DRADEVIO.BT.PSA.V4.DataConvertV69.UnityToUnity.V512stoV53.Common

Namespace V512stoV53.Address

    ''' <summary>
    ''' v512s -> v53
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' 機能リストをV53用に変換します
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CGroupAbbrCollection _
                                                 ) As DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CGroupAbbrCollection
            Dim dest As New DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CGroupAbbrCollection

            For Each orgItem As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(orgItem))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' 個別機能をV53に変換します
        ''' </summary>
        ''' <param name="source">V512s機能情報</param>
        ''' <remarks>ファイル差分によるフィールド違いはこの階層で行われます</remarks>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CGroupAbbr _
                                     ) As DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CGroupAbbr
            ' SetDefault runs first, so any V53 property that is not copied below keeps its
            ' default value.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new AbbrNoList is built and each member number string is added in source order. An
            ' empty source list gives an empty list.
            dest.AbbrNoList = New DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.Parameter.CAbbrNoList
            For Each strBuf As String In source.AbbrNoList
                dest.AbbrNoList.Add(strBuf)
            Next

            dest.Model = source.Model

            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' EditFlag is mapped through CCommon.GetEditFlag rather than copied directly.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
    End Class
End Namespace
