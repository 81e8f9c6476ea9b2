' Converts V74 group address entries into V521 ones. The collection overload walks the source list
' in order and builds each destination entry through the single-item overload, so an empty source
' gives an empty collection. Each entry starts from SetDefault(True). It then takes the group
' number, name, send group, model, member-number list and reference-licence values from the
' source, and finally an edit flag mapped by CCommon.GetEditFlag.
Option Explicit On
Option Infer Off

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter

Namespace V74toV521.Address
Public Class CGroupAbbr

#Region "@オーバーロードファンクション Convert()"

    ''' <summary>
    '''変数コピー
    ''' </summary>
    ''' <param name="sourceList">コピー元リスト</param>
    Public Shared Overloads Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection
        Dim destCollection As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection()

        For Each ab As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr In sourceList
            destCollection.Add(Convert(ab))
        Next

        Return destCollection
    End Function

    ''' <summary>
    '''変数コピー
    ''' </summary>
    ''' <param name="source">コピー元</param>
    Public Shared Overloads Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr
        Dim Ret As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr
        Ret.SetDefault(True)
        Ret.GroupAbbrNo = source.GroupAbbrNo
        Ret.Name = source.Name
        Ret.SendGroup = source.SendGroup
        ' A new list is built and filled string by string, so the destination holds its own list
        ' object instead of sharing the source's.
        Ret.AbbrNoList = New CAbbrNoList()
        For Each Abbr As String In source.AbbrNoList
            Ret.AbbrNoList.Add(Abbr)
        Next
        Ret.Model = source.Model
        ' The three licence values are written into the destination's existing ReferLicence, which
        ' is not created here, so it must not be Nothing at this point.
        Ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        Ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        Ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        ' Set last and mapped through CCommon.GetEditFlag rather than copied, since the flag comes
        ' from the V74 model.
        Ret.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV521.Common.CCommon.GetEditFlag(source.EditFlag)

        Return Ret
    End Function
#End Region

End Class

End Namespace
