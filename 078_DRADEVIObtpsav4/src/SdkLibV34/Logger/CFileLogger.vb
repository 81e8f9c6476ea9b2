' Shared by the v4 SdkLibs: SdkLibV322 (107) SdkLibV40, SdkLibV401 and SdkLibV345 compile this file too, with SDKLIBV322, SDKLIBV40, SDKLIBV401 or SDKLIBV345 defined.
#If SDKLIBV322 Then
Namespace SdkLibV322.Logger
#ElseIf SDKLIBV40 Then
Namespace SdkLibV40.Logger
#ElseIf SDKLIBV401 Then
Namespace SdkLibV401.Logger
#ElseIf SDKLIBV345 Then
Namespace SdkLibV345.Logger
#Else
Namespace SdkLibV34.Logger
#End If

    ''' <summary>
    ''' Appends the log lines to a file in the log folder, one "time level text" line each.
    ''' </summary>
    Public Class CFileLogger
        Implements ILogger

        Private ReadOnly m_FileName As String
        Private ReadOnly m_Lock As New Object

        Public Sub New(ByVal logFolder As String, ByVal fileName As String)
            m_FileName = System.IO.Path.Combine(logFolder, fileName)
            System.IO.Directory.CreateDirectory(logFolder)
        End Sub

        Public ReadOnly Property FileName() As String Implements ILogger.FileName
            Get
                Return m_FileName
            End Get
        End Property

        Public Sub XmlLog(ByVal tag As String, ByVal xml As String) Implements ILogger.XmlLog
            Write("X", tag & vbTab & xml)
        End Sub

        Public Sub UserLog(ByVal hostAddress As String, ByVal modelName As String, ByVal message As String, Optional ByVal level As String = "I") Implements ILogger.UserLog
            Write(level, hostAddress & vbTab & modelName & vbTab & message)
        End Sub

        Public Sub LogHeader(ByVal message As String) Implements ILogger.LogHeader
            Write("I", "---- " & message)
        End Sub

        Public Sub LogFooter(ByVal message As String) Implements ILogger.LogFooter
            Write("I", "==== " & message)
        End Sub

        ''' <summary>
        ''' Each line is written and the file closed at once, so nothing is left to close.
        ''' </summary>
        Public Sub Close() Implements ILogger.Close
        End Sub

        Private Sub Write(ByVal level As String, ByVal text As String)
            SyncLock m_Lock
                System.IO.File.AppendAllText(m_FileName, CLogUtility.GetTimeStamp() & " " & level & " " & text & Environment.NewLine)
            End SyncLock
        End Sub

    End Class

    Public Class CLogUtility

        ''' <summary>
        ''' The current time as yyyyMMddHHmmssfff, usable in a file name.
        ''' </summary>
        Public Shared Function GetTimeStamp() As String
            Return DateTime.Now.ToString("yyyyMMddHHmmssfff")
        End Function

    End Class

End Namespace
