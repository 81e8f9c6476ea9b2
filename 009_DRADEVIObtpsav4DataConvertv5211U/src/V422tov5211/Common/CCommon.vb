Option Explicit On
Option Strict On

Imports Object_v422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports Object_v5211 = DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V422tov5211.Common

Public Class CCommon

    ''' <summary>
    ''' Maps each member by name rather than by casting the number, so the result does not depend on
    ''' both enums sharing underlying values.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As Object_v422.Device.Common.CEnumDefine.EEditFlag) As Object_v5211.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.Delete
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.Delete
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.None
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.None
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.Create
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.Create
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.Update
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.Update
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.Transfer
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.Transfer
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.Original
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.Original
                '>>>>>>>2017/12/01 BugTracker #17895
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.Disable
                ' Without this case, a Disable flag would not reach either of the returns above.
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.Disable
                '<<<<<<<2017/12/01 BugTracker #17895
        End Select
    End Function

End Class

End Namespace
