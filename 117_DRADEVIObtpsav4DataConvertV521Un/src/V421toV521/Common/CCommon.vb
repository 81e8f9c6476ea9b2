Imports dst = DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports src = DRADEVIO.bt.psa.v4.DataObjectV421.Device

Namespace V421toV521.Common


    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag by name rather than by numeric value, so reordering either enum does
        ''' not shift meaning. A value not listed reaches End Function and yields the destination
        ''' enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As src.Common.CEnumDefine.EEditFlag) As dst.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case src.Common.CEnumDefine.EEditFlag.Add
                    Return dst.Common.CEnumDefine.EEditFlag.Add
                Case src.Common.CEnumDefine.EEditFlag.Copy
                    Return dst.Common.CEnumDefine.EEditFlag.Copy
                Case src.Common.CEnumDefine.EEditFlag.Delete
                    Return dst.Common.CEnumDefine.EEditFlag.Delete
                Case src.Common.CEnumDefine.EEditFlag.Edit
                    Return dst.Common.CEnumDefine.EEditFlag.Edit
                Case src.Common.CEnumDefine.EEditFlag.Move
                    Return dst.Common.CEnumDefine.EEditFlag.Move
                Case src.Common.CEnumDefine.EEditFlag.ReplaceAdd
                    Return dst.Common.CEnumDefine.EEditFlag.ReplaceAdd
                Case src.Common.CEnumDefine.EEditFlag.Rotate
                    Return dst.Common.CEnumDefine.EEditFlag.Rotate
            End Select
        End Function


    End Class

End Namespace
