Option Explicit On
Option Strict On

Imports V42_DC_Constant = DRADEVIO.bt.psa.v4.DataConstV42
Imports V4_DC_V72_Constant = DRADEVIO.bt.psa.v4.DataConstV72
Imports V42_DO_Common = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports V4_DO_V72_Common = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V42toV72.Common
''' <summary>
''' Shared helpers for the V42 to V72 conversion.
''' </summary>
Public Class CCommon

    ''' <summary>
    ''' Get EditFlag
    ''' </summary>
    Public Shared Function GetEditFlag(objEditFlag As V42_DO_Common.CEnumDefine.EEditFlag) As V4_DO_V72_Common.CEnumDefine.EEditFlag
        Dim enmEditFlag As V4_DO_V72_Common.CEnumDefine.EEditFlag

        ' Maps each V42 edit flag constant to its V72 counterpart. A value matching none of these
        ' cases returns the default (zero) value of the V72 enum.
        Select Case objEditFlag
            Case V42_DC_Constant.EDIT_FLAG_ADD
                enmEditFlag = V4_DC_V72_Constant.EDIT_FLAG_ADD
            Case V42_DC_Constant.EDIT_FLAG_DEL
                enmEditFlag = V4_DC_V72_Constant.EDIT_FLAG_DEL
            Case V42_DC_Constant.EDIT_FLAG_EDIT
                enmEditFlag = V4_DC_V72_Constant.EDIT_FLAG_EDIT
            Case V42_DC_Constant.EDIT_FLAG_NONE
                enmEditFlag = V4_DC_V72_Constant.EDIT_FLAG_NONE
            Case V42_DC_Constant.EDIT_FLAG_ADD_DEL
                enmEditFlag = V4_DC_V72_Constant.EDIT_FLAG_ADD_DEL
            Case V42_DC_Constant.EDIT_FLAG_ADD_EDIT
                enmEditFlag = V4_DC_V72_Constant.EDIT_FLAG_ADD_EDIT
            Case V42_DC_Constant.EDIT_FLAG_EDIT_DEL
                enmEditFlag = V4_DC_V72_Constant.EDIT_FLAG_EDIT_DEL
        End Select

        Return enmEditFlag
    End Function

End Class
End Namespace
