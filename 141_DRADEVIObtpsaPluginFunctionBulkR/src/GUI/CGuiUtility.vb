' Decides which managed devices may be the source or destination of a bulk root-certificate
' transfer, and builds display text for the device list. Each target check first tests list
' visibility and the relevant certificate operation, then applies device-specific rules, so a
' device that fails an earlier test is rejected whatever the later ones say. The other helpers map
' selection flags and result states to labels, build a timestamped log file name, and register
' resource-titled columns on a sorting list control.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.Library

Namespace GUI

    Public Class CGuiUtility

        Public Shared Function IsSourceTargetDevice(ByVal target As CDeviceManagementInfo) As Boolean
            If Not target.ShowOnList Then
                Return False
            End If

            If Not target.CanOperate(CEnumDefine.EFunction.RootCertificateExport) Then
                Return False
            End If

            ' Local-file-managed devices are accepted here, before the access-limit test, so that
            ' restriction never excludes them.
            If target.IsLocalFileManagement Then
                Return True
            End If

            ' With access limiting on, the device qualifies only if the user-certificate or the
            ' root-certificate function is Inactive; it is rejected when neither is Inactive.
            If target.AccessLimitOn Then
                If (target.GetFunctionStatus(CEnumDefine.EFunction.UserCertificate) = CEnumDefine.EFunctionState.Inactive OrElse _
                    target.GetFunctionStatus(CEnumDefine.EFunction.RootCertificate) = CEnumDefine.EFunctionState.Inactive) Then
                    Return True
                Else
                    Return False
                End If
            End If

            Return True

        End Function

        Public Shared Function IsDestinationTargetDevice(ByVal target As CDeviceManagementInfo, ByVal source As CDeviceManagementInfo) As Boolean
            If Not target.ShowOnList Then
                Return False
            End If

            If Not target.CanOperate(CEnumDefine.EFunction.RootCertificateUpload) Then
                Return False
            End If

            '転送元は不可
            If target.IsSelected1 Then
                Return False
            End If

            '保存先の機器に「ローカルファイル管理対象」は含めない
            If target.IsLocalFileManagement Then
                Return False
            End If

            Return True

        End Function

        Public Shared Function GetSelectedLabel(ByVal bolIsSelected As Boolean) As String
            If bolIsSelected Then
                Return CConst.LABEL_SELECT_ON
            Else
                Return CConst.LABEL_SELECT_OFF
            End If
        End Function

        Public Shared Function GetResultStatusLabel(ByVal status As CDeviceManagementInfo.EResultStatus) As String
            Select Case status
                Case CDeviceManagementInfo.EResultStatus.Complete
                    Return CResourceUtility.GetResourceMessage("CommonCompleteSuccess")

                Case CDeviceManagementInfo.EResultStatus.OtherFail
                    Return CResourceUtility.GetResourceMessage("CommonCompleteError")

                ' Any status other than Complete or OtherFail shows a dash instead of a resource
                ' message.
                Case Else
                    Return "-"
            End Select

        End Function

        Public Shared Function GetLogFileName() As String
            Dim month As String
            Dim day As String
            Dim hour As String
            Dim minute As String
            Dim second As String
            Dim year As String
            Dim now As DateTime = DateTime.Now()

            year = now.Year.ToString
            ' Every part except the year is padded to two digits, so month 3 becomes "03" and the
            ' name is a fixed-width year-month-day-hour-minute-second stamp that sorts in time
            ' order. Hour runs from 0 to 23. Two calls within the same second give the same name.
            month = now.Month.ToString.PadLeft(2, "0"c)
            day = now.Day.ToString.PadLeft(2, "0"c)
            hour = now.Hour.ToString.PadLeft(2, "0"c)
            minute = now.Minute.ToString.PadLeft(2, "0"c)
            second = now.Second.ToString.PadLeft(2, "0"c)

            Return year + month + day + hour + minute + second + ".log"

        End Function

        ''' <summary>
        ''' Sets up listView with the named columns, each titled by its Column_ resource (else its
        ''' name), and returns the control that sorts it.
        ''' </summary>
        Public Shared Function InitListView(ByVal listView As ListView, ByVal ParamArray columnNames As String()) As v2.Library.GUI.ListViewLibrary.CListViewControl
            Dim control As New v2.Library.GUI.ListViewLibrary.CListViewControl
            For Each name As String In columnNames
                Dim title As String = CResourceUtility.GetResourceMessage("Column_" & name)
                ' A lookup result starting with "_" counts as no resource, so the raw name is
                ' used. Every column gets the same width of 100.
                control.ListViewColumnDefineCollection.Add(New v2.Library.GUI.ListViewLibrary.CListViewColumnDefine(name, If(title.StartsWith("_"), name, title), 100))
            Next
            ' All column definitions are added before this call, so they are already present when
            ' the control is initialised on listView.
            control.InitListView(listView)
            Return control
        End Function

    End Class

End Namespace
