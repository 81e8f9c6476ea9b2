Imports v66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports v612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V66toV612.Common
Public Class CCommon

#Region "EditFlag"

    ''' <summary>
    ''' Maps each v6.6 edit flag to the v6.12 member with the same name. Adding a member on either
    ''' side needs a new Case here.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v66.Device.Common.CEnumDefine.EEditFlag) As v612.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag

            Case v66.Device.Common.CEnumDefine.EEditFlag.Null
                Return v612.Device.Common.CEnumDefine.EEditFlag.Null

            Case v66.Device.Common.CEnumDefine.EEditFlag.Add
                Return v612.Device.Common.CEnumDefine.EEditFlag.Add

            Case v66.Device.Common.CEnumDefine.EEditFlag.Delete
                Return v612.Device.Common.CEnumDefine.EEditFlag.Delete

            Case v66.Device.Common.CEnumDefine.EEditFlag.Modify
                Return v612.Device.Common.CEnumDefine.EEditFlag.Modify

            Case v66.Device.Common.CEnumDefine.EEditFlag.NonEdit
                Return v612.Device.Common.CEnumDefine.EEditFlag.NonEdit

            Case v66.Device.Common.CEnumDefine.EEditFlag.Suspend
                Return v612.Device.Common.CEnumDefine.EEditFlag.Suspend

            Case v66.Device.Common.CEnumDefine.EEditFlag.Move
                Return v612.Device.Common.CEnumDefine.EEditFlag.Move

            Case Else
                ' For an enum return type, Nothing becomes the enum's zero value. An unknown flag
                ' is therefore silently mapped, and no exception is raised.
                Return Nothing

        End Select

    End Function

#End Region

End Class
End Namespace
