Imports DRADEVIO.bt.psa.v2.SdkLib.Logger

Namespace ExecutableTask
    ''' <summary>
    ''' Bulk copy: confirms a destination device before it is written, that is, that it can be
    ''' reached and logged in to with its administrator password (CConfirmAdminTask), logging to
    ''' the bulk copy's log file.
    ''' </summary>
    Public Class CBulkCopyDestinationConfirmTask
        Inherits CConfirmAdminTask

        Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder, _CryptoKey)
            If Not myLogger Is Nothing Then
                myLogger.Close()
            End If
            myLogger = New CFileLogger(_LogFolder, logFileName)
        End Sub

    End Class
End Namespace
