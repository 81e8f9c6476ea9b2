' Exposes the V322-to-V42 converters for IP filtering, weekly timers and abbreviated addresses as
' shared functions. Each one hands the call straight to the same-named class and method under
' DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42 and returns that result unchanged. No
' state is kept between calls and no call order is needed. The only logic of its own is a private
' send-mode test on address entries.
Imports TSAddress = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports TSEnum = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports DOAddress = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports TSNetwork = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network
Imports DONetwork = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network
Imports TSPermanent = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent
Imports DOPermanent = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DataObjV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports DataObjV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Namespace V322toV42.Admin
    ''' <summary>
    ''' モドジュール名	:　[XXX]クラス
    ''' 機能				:　[XXX]を提供します。
    ''' 備考				:  [ｎ|なし]
    ''' </summary>
    ''' <remarks>
    ''' 	[ID] [日付] [内容]
    ''' </remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' Passes source and dest on unchanged. Because dest is ByRef here and is forwarded as the
        ''' same variable, any object the target method assigns to it also reaches this caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As TSNetwork.CIPFiltering, ByRef dest As DONetwork.CIPFiltering) As DONetwork.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Converts a whole filtering address range in one call by delegation and returns whatever
        ''' the target returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As TSNetwork.Parameter.CFilteringAddressRange) As DONetwork.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class
    ''' <summary>
    ''' モドジュール名	:　[XXX]クラス
    ''' 機能				:　[XXX]を提供します。
    ''' 備考				:  [ｎ|なし]
    ''' </summary>
    ''' <remarks>
    ''' 	[ID] [日付] [内容]
    ''' </remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Converts a single weekly timer the same way: dest is forwarded by reference and the
        ''' target's return value is passed back.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As TSPermanent.CWeeklyTimer, ByRef dest As DOPermanent.CWeeklyTimer) As DOPermanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' Converts the whole weekly timer settings collection by delegation, with no dest object
        ''' involved.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As TSPermanent.Parameter.CWeeklyTimerSettingCollection) As DOPermanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.Admin.CWeeklyTimer.ConvertList(source)
        End Function

        ''' <summary>
        ''' Lunch time and over time can be converted on their own. Both forward source and a ByRef
        ''' dest, as ConvertItem does.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As TSPermanent.Parameter.CLunchTime, ByRef dest As DOPermanent.Parameter.CLunchTime) As DOPermanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As TSPermanent.Parameter.COverTime, ByRef dest As DOPermanent.Parameter.COverTime) As DOPermanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
    End Class
End Namespace

Namespace V322toV42.Address
    ''' <summary>
    ''' モドジュール名	:　[XXX]クラス
    ''' 機能				:　[XXX]を提供します。
    ''' 備考				:  [ｎ|なし]
    ''' </summary>
    ''' <remarks>
    ''' 	[ID] [日付] [内容]
    ''' </remarks>
    Public Class CAbbr
        ''' <summary>
        ''' Builds a V42 address collection from the V322 one by delegation.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjV322.Device.Address.CAbbrCollection) As DataObjV42.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef and intStartIndex is passed through as given. The Integer returned is
        ''' the target's own result, unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjV322.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjV42.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function
        ''' <summary>
        ''' Decides from the entry's send mode whether it counts as sendable. NotRegistered and Box
        ''' give False, while Fax, Ifax and any other mode give True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As TSAddress.CAbbr) As Boolean
            ' Select Case stops at the first matching Case. NotRegistered is listed in both of the
            ' first two Cases, so it returns False. The repeated Box, Fax and Ifax entries do not
            ' change the outcome.
            Select Case source.WhatIsMySendMode()
                Case TSEnum.SendModeType.NotRegistered, TSEnum.SendModeType.Box, TSEnum.SendModeType.Box
                    Return False
                Case TSEnum.SendModeType.Fax, TSEnum.SendModeType.Fax, TSEnum.SendModeType.Ifax, _
                     TSEnum.SendModeType.Ifax, TSEnum.SendModeType.NotRegistered
                    Return True
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' Converts a single entry by delegation and forwards dest by reference, like the other
        ''' ConvertItem wrappers.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As TSAddress.CAbbr, ByRef dest As DOAddress.CAbbr) As DOAddress.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
