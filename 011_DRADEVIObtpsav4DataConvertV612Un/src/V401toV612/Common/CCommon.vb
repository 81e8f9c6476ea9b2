' Maps edit-state flags from the V401 enum to the same-named members of the V612 enum, one case
' per member. Conversions use it to carry each record's edit state across.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V401toV612.Common
    Public Class CCommon

#Region "Private Const Member"

#End Region

#Region "Private Member"
#End Region

#Region "Public Member"
#End Region


#Region "Public Function"

        ''' <summary>
        ''' An input outside the seven listed cases matches no Case. The function then returns the
        ''' default value of the V612 enum, its zero value, instead of raising an error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

#End Region

    End Class
End Namespace
