Imports DRADEVIO.BT.PSA.v4.DataObjectV5211

Namespace V52toV401.Common
    Public Class CCommon


        ''' <summary>
        ''' Each listed flag maps to the same member. A value outside these seven cases reaches End
        ''' Function without a Return and yields the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NewEntry
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NewEntry
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Change
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Change
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Entry
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Entry
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.DeleteInsert
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.DeleteInsert
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NoChange
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NoChange
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Unknown
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Unknown

            End Select

        End Function

    End Class
End Namespace
