' Maps each V54 edit-state enum value to the V74 value of the same name, one Case per member, so
' edit markers on converted records keep their meaning across the two versions.
Option Strict On
Option Explicit On
Option Infer Off

Imports v4DObjectV54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace V54toV74.Common
Public Class CCommon

#Region "Define of shared method"
    ''' <summary>
    ''' Convert CEditFlag
    ''' </summary>
    ''' <param name="objEditFlag">CEditFlag Object</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4DObjectV54.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        ' Left unassigned, this holds the enum's default value, zero. It is returned for any input
        ' that no Case matches.
        Dim objRet As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case v4DObjectV54.CEnumDefine.EEditFlag.Modified
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v4DObjectV54.CEnumDefine.EEditFlag.Appended
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v4DObjectV54.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v4DObjectV54.CEnumDefine.EEditFlag.Registered
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v4DObjectV54.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v4DObjectV54.CEnumDefine.EEditFlag.OnError
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v4DObjectV54.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        ' Reached only when the input matches none of the seven cases, for example an integer cast
        ' to the enum that is not one of its V54 members.
        Return objRet
    End Function

#End Region

End Class
End Namespace
