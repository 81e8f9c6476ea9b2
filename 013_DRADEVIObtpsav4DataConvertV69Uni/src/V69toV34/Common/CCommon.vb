' Maps a V69 edit-flag value to the V34 edit-flag value of the same name. Registered, Deleted and
' Modified each map to their V34 namesakes.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace V69toV34.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag
            ' New on an enum type yields its zero value. Any source value not matched below
            ' therefore returns the V34 enum's zero member.
            Dim objReturnFlag As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag
            ' Select Case runs only the first Case that matches, so each source value reaches
            ' exactly one assignment.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    objReturnFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    objReturnFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objReturnFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objReturnFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objReturnFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                    objReturnFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                    objReturnFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
            Return objReturnFlag
        End Function

    End Class
End Namespace
