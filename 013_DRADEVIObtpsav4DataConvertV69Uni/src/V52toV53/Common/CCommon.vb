' Maps a V52 edit flag to the V53 enum member of the same name, with one case per member.
Namespace V52toV53.Common
''' <summary>
''' CCommon
''' </summary>
''' <remarks></remarks>
Public Class CCommon

#Region "Constructor"

#End Region

#Region "Static"

    ''' <summary>
    ''' EditFlag
    ''' </summary>
    ''' <param name="objEditFlag">EditFlag</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        ' Each case is matched by name rather than by numeric value, so the mapping holds even if
        ' the two enums number their members differently. A value that matches none of the seven
        ' cases falls out of the Select. The function then returns the default of the V53 enum
        ' type, which is its zero value.
        Select Case objEditFlag

            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

#End Region

End Class
End Namespace
