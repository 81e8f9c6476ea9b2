Option Strict On

Imports DRADEVIO.bt.psa.v4

Namespace V40toV65.Common
Public Class CCommon
    ''' <summary>
    ''' EditFlagの変換
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV65.Device.Common.CEnumDefine.EEditFlag

        ' Values are mapped by name, not by number. A V40 value outside these cases leaves the
        ' Select with no Return, so the V65 enum's default (0) is returned.
        Select Case objEditFlag
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag._RecordCreate
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag._RecordCreate
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag._Unspecified
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag._Unspecified
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag._RecordModify
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag._RecordModify
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag._RecordDelete
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag._RecordDelete
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag._RecordCopy
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag._RecordCopy
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag._DataEqual
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag._DataEqual
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag._RecordAdd
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag._RecordAdd
        End Select

    End Function

    ''' <summary>
    ''' "0","1" 形式の値を True,False形式に変換
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' VB's = treats Nothing as "", so both give False. Any other text goes through CBool: "1"
        ' gives True, "0" gives False, and non-numeric text other than "True"/"False" throws
        ' InvalidCastException.
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function
End Class
End Namespace
