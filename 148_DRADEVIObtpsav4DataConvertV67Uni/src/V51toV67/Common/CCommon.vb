' Shared helpers for the V51 to V67 conversion: one maps the edit-state enum between the two
' versions, and the other collapses a function-limit string so that "BlackOnly" becomes "All".
Imports Biz = DRADEVIO.bt.psa.v4.DataObjectV51
Imports Dest = DRADEVIO.bt.psa.v4.DataObjectV67

Namespace V51toV67.Common
Public Class CCommon

    ''' <summary>
    ''' 編集フラグを取得する
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As Biz.Device.Common.CEnumDefine.EEditFlag) As Dest.Device.Common.CEnumDefine.EEditFlag

        ' 設定の取得
        Select Case objEditFlag
            ' Values are matched by member name, not by number, so the mapping does not depend on
            ' how the two enums number their members. A value outside these seven cases reaches
            ' End Select with no Return and yields the zero value of the destination enum.
            Case Biz.Device.Common.CEnumDefine.EEditFlag.Modified
                Return Dest.Device.Common.CEnumDefine.EEditFlag.Modified
            Case Biz.Device.Common.CEnumDefine.EEditFlag.Appended
                Return Dest.Device.Common.CEnumDefine.EEditFlag.Appended
            Case Biz.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return Dest.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case Biz.Device.Common.CEnumDefine.EEditFlag.Registered
                Return Dest.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Biz.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return Dest.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case Biz.Device.Common.CEnumDefine.EEditFlag.OnError
                Return Dest.Device.Common.CEnumDefine.EEditFlag.OnError
            Case Biz.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return Dest.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String

        ' Nothing returns an empty string, and any unrecognised text becomes "Off"; for example
        ' "BlackOnly" gives "All", while "All" and "Off" come back unchanged.
        If source Is Nothing Then
            Return ""
        End If

        Select Case source
            Case "All"
                Return source
            Case "BlackOnly"
                Return "All"
            Case "Off"
                Return source
            Case Else
                Return "Off"
        End Select

    End Function

End Class
End Namespace
