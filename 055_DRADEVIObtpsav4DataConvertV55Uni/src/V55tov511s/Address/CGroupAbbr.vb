' Converts V55 group abbreviated-address entries into V511s entries by explicit copying. Each
' entry starts from SetDefault(True) before fields are copied. AbbrNoList is rebuilt as a new
' list, so the result does not share it with the source. ReferLicence values are copied as they
' are, unlike CAbbr.ConvertItem, which fixes two of them.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55tov511s.Common

Namespace V55tov511s.Address
    Public Class CGroupAbbr

#Region "Method"
        ''' <summary>
        ''' Converts every group in source order, and an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV511s.Device.Address.CGroupAbbrCollection
            Dim t As New DataObjectV511s.Device.Address.CGroupAbbrCollection
            Dim item As DataObjectV55.Device.Address.CGroupAbbr

            For Each item In sourceList
                t.Add(CGroupAbbr.Convert(item))
            Next item
            Return t
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV511s.Device.Address.CGroupAbbr
            Dim t As New DataObjectV511s.Device.Address.CGroupAbbr
            t.SetDefault(True)
            'コピー前処理

            t.GroupAbbrNo = source.GroupAbbrNo
            t.Name = source.Name
            t.SendGroup = source.SendGroup

            ' The defaulted list is replaced and refilled one number at a time, in source order.
            t.AbbrNoList = New DataObjectV511s.Device.Address.Parameter.CAbbrNoList
            Dim i As String
            For Each i In source.AbbrNoList
                t.AbbrNoList.Add(i)
            Next i
            t.Model = source.Model
            t.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            t.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            t.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            t.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return t
        End Function
#End Region


    End Class
End Namespace
