' Translates a V41 edit-state flag into the matching V71 flag by member name.
Imports ObjV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V41toV71.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As ObjV41.Device.Common.CEnumDefine.EEditFlag) As V71.Device.Common.CEnumDefine.EEditFlag
            Dim EditFlag As V71.Device.Common.CEnumDefine.EEditFlag

            ' Matching name to name keeps the result correct even if the two enums number their
            ' members differently; seven states are mapped.
            Select Case CType(objEditFlag, ObjV41.Device.Common.CEnumDefine.EEditFlag)
                Case ObjV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V71.Device.Common.CEnumDefine.EEditFlag.Modified
                Case ObjV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V71.Device.Common.CEnumDefine.EEditFlag.Appended
                Case ObjV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V71.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case ObjV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V71.Device.Common.CEnumDefine.EEditFlag.Registered
                Case ObjV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case ObjV41.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V71.Device.Common.CEnumDefine.EEditFlag.OnError
                Case ObjV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only for a V41 value outside the seven cases. EditFlag was never assigned,
            ' so the default zero value of the V71 enum is returned.
            Return EditFlag
        End Function

    End Class
End Namespace
