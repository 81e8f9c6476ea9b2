Namespace ComSequence
    ''' <summary>
    ''' OAPのエラーコード定数クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COapError
        ''' <summary>
        ''' OAP[GeneralOverInspectLogLimit] Log counts inspected is over the API inspect log specification limit.
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

        ''' <summary>
        ''' OAP[OpenApiPasswordMismatch] Password does not match.
        ''' </summary>
        ''' <remarks>Submit_Log_Data</remarks>
        Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"
    End Class
End Namespace
