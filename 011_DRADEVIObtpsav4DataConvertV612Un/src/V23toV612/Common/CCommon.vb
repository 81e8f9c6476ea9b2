Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV612.Common

    Public Class CCommon
        ''' <summary>
        ''' Maps each V23 edit flag to the V612 member of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) _
                                            As v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Add
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Add

                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoAction
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NoAction

                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Update
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Update

                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Reference
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Reference

                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateMaster
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.UpdateMaster

                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CreateMaster
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.CreateMaster

                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DeleteMaster
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.DeleteMaster

                ' Any other value returns Nothing, which for an enum result is its zero value
                ' rather than a null.
                Case Else
                    Return Nothing
            End Select

        End Function

        ''' <summary>
        ''' Blank or Nothing gives False, since VB compares Nothing equal to "". Otherwise CBool
        ''' applies: "True" gives True, "0" gives False, "5" gives True, and text that is neither
        ''' Boolean nor numeric throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

    End Class

End Namespace
