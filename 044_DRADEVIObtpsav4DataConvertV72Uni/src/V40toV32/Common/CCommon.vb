Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v3

Namespace V40toV32.Common
    ''' <summary>
    ''' Common共通関数クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EditFlagの変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            ' Starts at the V32 enum's zero value. A flag with no matching Case leaves this
            ' unchanged, so that zero value is what gets returned.
            Dim eRet As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' Each V40 edit flag maps to the V32 flag of the same name, one to one.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Add
                    eRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Add
                Case CEnumDefine.EEditFlag.None
                    eRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.None
                Case CEnumDefine.EEditFlag.Delete
                    eRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Delete
                Case CEnumDefine.EEditFlag.Update
                    eRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Update
                Case CEnumDefine.EEditFlag.Replace
                    eRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Replace
                Case CEnumDefine.EEditFlag.Skip
                    eRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Skip
                Case CEnumDefine.EEditFlag.Invalid
                    eRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Invalid
            End Select

            Return eRet
        End Function

    End Class
End Namespace
