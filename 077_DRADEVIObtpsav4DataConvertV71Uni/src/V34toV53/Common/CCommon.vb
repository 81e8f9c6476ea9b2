' Shared helpers for converting V34 settings to V53. One maps the V34 edit-state enum onto the V53
' member of the same name. The other turns a V34 string switch into the Boolean that V53's
' Is-prefixed properties hold.
Option Strict On
Option Explicit On
Option Infer Off

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Namespace V34toV53.Common
Public Class CCommon

#Region " プロパティ "

    ''' <summary>
    ''' EditFlag変換[V3.3.X(V34) → V53]
    ''' </summary>
    ''' <param name="objEditFlag">V3.3.X(V34)形式のEditFlag</param>
    ''' <returns>V5.3形式</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag( _
                                        ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag _
                                       ) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven V34 members maps to its same-named V53 member. Any other value reaches
        ' no Return, so the function yields the V53 enum's default value.
        Select Case objEditFlag
            Case EEditFlag.Modified
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case EEditFlag.Appended
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case EEditFlag.Deleted
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case EEditFlag.Registered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case EEditFlag.NotRegistered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case EEditFlag.OnError
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case EEditFlag.OnErrorDuplicate
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Nothing compares equal to "" in Visual Basic, so a missing value also gives False. Other
        ' text goes to CBool, which accepts True or False in any case, or a number where zero is
        ' False, and throws InvalidCastException on anything else.
        If strParam = "" Then
            ChengeBoolean = False
        Else
            ChengeBoolean = CBool(strParam)
        End If
    End Function
#End Region

End Class
End Namespace
