' Shared helpers that the V31-to-V72 converters call to turn a V31 edit flag into the V72 enum and
' to turn V31 string flags into booleans.
Imports CEnumDefine_V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Imports CEnumDefine_V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine

''' <summary>
''' DeviceCommon処理クラス（共有部分）
''' </summary>
''' <remarks></remarks>
Namespace V31toV72.Common

    Public Class CCommon


        ''' <summary>
        ''' Maps each V31 edit flag to the V72 member of the same name. A value not listed falls
        ''' through and returns enmEditFlag, which is never assigned and so holds the V72 enum's
        ''' default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine_V31.EEditFlag) As CEnumDefine_V72.EEditFlag
            Dim enmEditFlag As CEnumDefine_V72.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine_V31.EEditFlag.Modified
                    Return CEnumDefine_V72.EEditFlag.Modified
                Case CEnumDefine_V31.EEditFlag.Appended
                    Return CEnumDefine_V72.EEditFlag.Appended
                Case CEnumDefine_V31.EEditFlag.Deleted
                    Return CEnumDefine_V72.EEditFlag.Deleted
                Case CEnumDefine_V31.EEditFlag.Registered
                    Return CEnumDefine_V72.EEditFlag.Registered
                Case CEnumDefine_V31.EEditFlag.NotRegistered
                    Return CEnumDefine_V72.EEditFlag.NotRegistered
                Case CEnumDefine_V31.EEditFlag.OnError
                    Return CEnumDefine_V72.EEditFlag.OnError
                Case CEnumDefine_V31.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine_V72.EEditFlag.OnErrorDuplicate
            End Select
            Return enmEditFlag
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim booResult As Boolean

            ' In VB an = "" test is also true for Nothing, so empty and missing flags both become
            ' False. Other text goes to CBool, which reads True/False in any case or a number, and
            ' throws InvalidCastException otherwise.
            If strParam = "" Then
                booResult = False
            Else
                booResult = CBool(strParam)
            End If
            Return booResult
        End Function
    End Class
End Namespace
