Option Strict On
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common


Namespace V401toV41.Common

''' <summary>
''' 変換関連を定義するクラス
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' EditFlagの列挙体を返す
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As SrcCommon.CEnumDefine.EEditFlag) As DestCommon.CEnumDefine.EEditFlag

        ' Each source flag maps to the destination member with the same name, so the numeric
        ' values of the two enums may differ without changing the result.
        Select Case objEditFlag

            Case SrcCommon.CEnumDefine.EEditFlag.Update
                Return DestCommon.CEnumDefine.EEditFlag.Update

            Case SrcCommon.CEnumDefine.EEditFlag.Noupdate
                Return DestCommon.CEnumDefine.EEditFlag.Noupdate

            Case SrcCommon.CEnumDefine.EEditFlag.Append
                Return DestCommon.CEnumDefine.EEditFlag.Append

            Case SrcCommon.CEnumDefine.EEditFlag.Delete
                Return DestCommon.CEnumDefine.EEditFlag.Delete

            Case SrcCommon.CEnumDefine.EEditFlag.Copy
                Return DestCommon.CEnumDefine.EEditFlag.Copy

            Case SrcCommon.CEnumDefine.EEditFlag.Create
                Return DestCommon.CEnumDefine.EEditFlag.Create

            Case SrcCommon.CEnumDefine.EEditFlag.SystemDefault
                Return DestCommon.CEnumDefine.EEditFlag.SystemDefault

            Case Else
                ' Any value not listed here yields Nothing, which for an enum is its zero value.
                ' This includes a member added to the source enum later.
                Return Nothing

        End Select

    End Function

End Class

End Namespace
