' Shared helpers for the GUI decide whether a device may serve as the source or the destination of
' a bulk config file transfer. They also turn a selection flag or a processing result into display
' text and build a time-stamped log file name. None of the methods keeps state, so they can be
' called in any order.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.Library

Namespace GUI

Public Class CGuiUtility
#Region " Consructor & Destructor "

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' A device must be shown on the list and allow GetBulkConfigFile to be a source. Local file
    ''' management then qualifies at once, and so does any other device without an access limit.
    ''' </summary>
    Public Shared Function IsSourceTargetDevice(ByVal target As CDeviceManagementInfo) As Boolean
        ' source
        If target.ShowOnList = False Then Return False

        If target.CanOperate(CEnumDefine.EFunction.GetBulkConfigFile) = False Then

            Return False
        End If

        ' Local contents
        If target.IsLocalFileManagement Then
            Return True
        Else

            ' Web connectable device
            If target.AccessLimitOn Then
                If target.GetFunctionStatus(CEnumDefine.EFunction.LocalScan) = CEnumDefine.EFunctionState.Yes OrElse _
                    target.GetFunctionStatus(CEnumDefine.EFunction.FileStorage) = CEnumDefine.EFunctionState.Yes Then

                    Return True
                End If
                Return False
            Else
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' The source argument is never read: the checks look only at the target. Local file management
    ''' can be a source but never a destination.
    ''' </summary>
    Public Shared Function IsDestinationTargetDevice(ByVal target As CDeviceManagementInfo, ByVal source As CDeviceManagementInfo) As Boolean
        ' Target
        If target.ShowOnList = False Then Return False
        If target.CanOperate(CEnumDefine.EFunction.SetBulkConfigFile) = False Then

            Return False
        End If
        If target.IsSelected1 Then Return False
        If target.IsLocalFileManagement Then Return False

        Return True
    End Function

    '''-----------------------------------------------------------------------
    ''' <summary>
    '''   Return the label corresponding to status of the flag IsSelected
    ''' </summary>
    '''-----------------------------------------------------------------------
    Public Shared Function GetSelectedLabel(ByVal bolIsSelected As Boolean) As String
        Dim returnString As String
        If bolIsSelected Then
            returnString = CConst.LABEL_SELECT_ON
        Else
            returnString = CConst.LABEL_SELECT_OFF
        End If
        Return returnString
    End Function

    ''' <summary>
    '''   Convert the Processing Result status to the display message
    ''' </summary>
    ''' <param name="status">the result status</param>
    ''' <returns>corresponding display message</returns>
    Public Shared Function GetResultStatusLabel(ByVal status As CDeviceManagementInfo.EResultStatus) As String
        Dim label As String

        ' Result
        Select Case status
            Case CDeviceManagementInfo.EResultStatus.Success
                label = CResourceUtility.GetResourceMessage("CommonCompleteSuccess")

            Case CDeviceManagementInfo.EResultStatus.Failure
                label = CResourceUtility.GetResourceMessage("CommonCompleteError")

            ' Every status other than Success or Failure shows a dash rather than a resource
            ' message.
            Case Else
                label = "-"

        End Select

        Return label
    End Function

    Public Shared Function GetLogFileName() As String
        Dim datetimeNow As DateTime = DateTime.Now
        ' Seven parts make up the name: the year, then two-digit month, day, hour, minute and
        ' second, then ".log", joined with no separators. A month of 3 becomes "03", so names sort
        ' by time. Two calls in the same second give the same name.
        Dim logFileName As String() = New String(6) {}

        logFileName(0) = datetimeNow.Year.ToString()
        logFileName(1) = datetimeNow.Month.ToString().PadLeft(2, "0"c)
        logFileName(2) = datetimeNow.Day.ToString().PadLeft(2, "0"c)
        logFileName(3) = datetimeNow.Hour.ToString().PadLeft(2, "0"c)
        logFileName(4) = datetimeNow.Minute.ToString().PadLeft(2, "0"c)
        logFileName(5) = datetimeNow.Second.ToString().PadLeft(2, "0"c)
        logFileName(6) = ".log"

        Return String.Concat(logFileName)
    End Function

#End Region

End Class
End Namespace
