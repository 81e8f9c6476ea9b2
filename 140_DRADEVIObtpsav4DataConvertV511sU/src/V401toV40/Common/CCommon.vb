' Translates an edit flag from the V401 enumeration to the V40 enumeration one member at a time,
' matching by member name rather than by numeric value.
Namespace V401toV40.Common
''' <summary>
''' Class Name : CCommon
''' Class Outline : API_Common共通クラス
''' Create Date : 20100330
''' Update Date :
''' </summary>
Public Class CCommon


    ''' <summary>
    ''' EditFlag値設定
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven cases pairs a V401 member with the V40 member of the same name, so the
        ' mapping holds even if the two enums number their members differently. For example, V401
        ' Deleted returns V40 Deleted.
        Select Case objEditFlag
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' A value that matches none of the cases leaves End Select without a Return. The
                ' function then yields the default value of the V40 enum, which is its zero value.
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

End Class
End Namespace
