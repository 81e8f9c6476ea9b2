Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V511stoV72.Common
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s


Namespace V511stoV72.Common
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグの指定
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns></returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V511s.Device.Common.CEnumDefine.EEditFlag) As V72.Device.Common.CEnumDefine.EEditFlag
            ' A value matching no Case leaves edit at the enum's default, the member whose value
            ' is 0.
            Dim edit As V72.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V511s.Device.Common.CEnumDefine.EEditFlag.eInvalid

                    edit = V72.Device.Common.CEnumDefine.EEditFlag.Invalid

                    Exit Select
                Case V511s.Device.Common.CEnumDefine.EEditFlag.eRegister

                    edit = V72.Device.Common.CEnumDefine.EEditFlag.Register

                    Exit Select
                Case V511s.Device.Common.CEnumDefine.EEditFlag.eUpdate

                    edit = V72.Device.Common.CEnumDefine.EEditFlag.Update

                    Exit Select
                Case V511s.Device.Common.CEnumDefine.EEditFlag.eDelete
                    edit = V72.Device.Common.CEnumDefine.EEditFlag.Delete

                    Exit Select
                ' This Case ends without Exit Select. A VB Case block never falls through, so the
                ' result is the same.
                Case V511s.Device.Common.CEnumDefine.EEditFlag.eNonOperation
                    edit = V72.Device.Common.CEnumDefine.EEditFlag.NonOperation

                Case V511s.Device.Common.CEnumDefine.EEditFlag.eRegistering
                    edit = V72.Device.Common.CEnumDefine.EEditFlag.Registering

                    Exit Select
                Case V511s.Device.Common.CEnumDefine.EEditFlag.eDeleting
                    edit = V72.Device.Common.CEnumDefine.EEditFlag.Deleting
                    Exit Select
            End Select
            Return edit
        End Function
    End Class
End Namespace
