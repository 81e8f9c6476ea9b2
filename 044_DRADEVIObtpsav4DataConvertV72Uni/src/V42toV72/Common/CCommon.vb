' Maps a V42 edit flag to the V72 edit flag of the same name, one Case for each of the seven named
' members.
Option Explicit On
Option Strict On

Imports V42_DC_Constant = DRADEVIO.bt.psa.v4.DataConstV42
Imports V4_DC_V72_Constant = DRADEVIO.bt.psa.v4.DataConstV72
Imports V42_DO_Common = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports V4_DO_V72_Common = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V42toV72.Common
Public Class CCommon

    ''' <summary>
    ''' Get EditFlag
    ''' </summary>
    Public Shared Function GetEditFlag(objEditFlag As V42_DO_Common.CEnumDefine.EEditFlag) As V4_DO_V72_Common.CEnumDefine.EEditFlag
        ' If the input matches no Case, the method returns this variable unassigned, which is the
        ' V72 enum's default value.
        Dim enmEditFlag As V4_DO_V72_Common.CEnumDefine.EEditFlag

        ' The mapping goes by member name, not by numeric value, so it stays correct even if the
        ' two enums number their members differently.
        Select Case objEditFlag
            Case V42_DO_Common.CEnumDefine.EEditFlag.Modified
                enmEditFlag = V4_DO_V72_Common.CEnumDefine.EEditFlag.Modified
            Case V42_DO_Common.CEnumDefine.EEditFlag.Appended
                enmEditFlag = V4_DO_V72_Common.CEnumDefine.EEditFlag.Appended
            Case V42_DO_Common.CEnumDefine.EEditFlag.Deleted
                enmEditFlag = V4_DO_V72_Common.CEnumDefine.EEditFlag.Deleted
            Case V42_DO_Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = V4_DO_V72_Common.CEnumDefine.EEditFlag.Registered
            Case V42_DO_Common.CEnumDefine.EEditFlag.NotRegistered
                enmEditFlag = V4_DO_V72_Common.CEnumDefine.EEditFlag.NotRegistered
            Case V42_DO_Common.CEnumDefine.EEditFlag.OnError
                enmEditFlag = V4_DO_V72_Common.CEnumDefine.EEditFlag.OnError
            Case V42_DO_Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                enmEditFlag = V4_DO_V72_Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return enmEditFlag
    End Function

End Class
End Namespace
