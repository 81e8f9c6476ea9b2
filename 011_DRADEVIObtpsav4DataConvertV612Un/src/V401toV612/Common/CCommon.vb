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
        ''' Maps each older edit flag to the newer flag of the same name. A value not listed falls
        ''' out of the Select, and the function then returns the enum's default value of zero
        ''' without raising an error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Add
                    Return CEnumDefine.EEditFlag.Add
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.COMPLETED
                    Return CEnumDefine.EEditFlag.COMPLETED
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return CEnumDefine.EEditFlag.DELETE
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.EDITED
                    Return CEnumDefine.EEditFlag.EDITED
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.ERROR
                    Return CEnumDefine.EEditFlag.ERROR
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.IDLE
                    Return CEnumDefine.EEditFlag.IDLE
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.IN_PROGRESS
                    Return CEnumDefine.EEditFlag.IN_PROGRESS
            End Select

        End Function

#End Region

    End Class
End Namespace
