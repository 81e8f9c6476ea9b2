' Shared helpers used by the V20-to-V23 converters: one maps the V20 edit flag enum onto the V23
' one, and the other turns the string flags held in V20 settings into Booleans.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V20toV23.Common
Public Class CCommon

    ''' <summary>
    ''' V20の列挙型をV23に詰める。
    ''' </summary>
    ''' <param name="objEditFlag">V20の列挙オブジェクト</param>
    ''' <returns>V23の列挙オブジェクト</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag

        ' Each listed V20 member maps to the V23 member of the same name; a value outside these
        ' seven cases leaves eReturn at the enum's default (zero) value.
        Dim eReturn As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted

                eReturn = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted

            Case DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified

                eReturn = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified

            Case DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended

                eReturn = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Registered

                eReturn = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                eReturn = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.OnError

                eReturn = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

                eReturn = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return eReturn

    End Function


    ''' <summary>
    ''' バックアップファイルの文字列をVBのブール型へ変換する
    ''' </summary>
    ''' <param name="strParam">バックアップファイルの値(0,1)</param>
    ''' <returns>VBのブール型(true,False)</returns>
    ''' <remarks>追加修正 2008/06/20</remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' An empty string, or Nothing, which VB compares as equal to "", gives False without
        ' reaching CBool.
        If strParam = "" Then
            Return False
        End If
        ' CBool accepts numeric or True/False text: "1" gives True, "0" gives False and any other
        ' nonzero number gives True; text that is neither throws InvalidCastException.
        Return CBool(strParam)

    End Function


End Class
End Namespace
