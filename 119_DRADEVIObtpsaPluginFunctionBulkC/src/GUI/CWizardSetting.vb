Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
    ''' <summary>
    ''' What the bulk-copy wizard's pages hand on: the device list with the source (IsSelected1) and
    ''' the destinations (IsSelected2), what is copied (LoadConfigList), the source's data as read,
    ''' the destinations' certificates and the write logs.
    ''' </summary>
    Public Class CWizardSetting

        ''' <summary>The functions the wizard copies; each is loaded from the source device.</summary>
        Private Shared ReadOnly CopyFunctions As CEnumDefine.EFunction() = { _
            CEnumDefine.EFunction.Address, CEnumDefine.EFunction.Authentication, CEnumDefine.EFunction.UserInfo, _
            CEnumDefine.EFunction.CopyUserData, CEnumDefine.EFunction.AutoSendBoxBookmark, CEnumDefine.EFunction.BookMark, _
            CEnumDefine.EFunction.Administrator, CEnumDefine.EFunction.CustomAll, CEnumDefine.EFunction.CustomPattern, _
            CEnumDefine.EFunction.Reference, CEnumDefine.EFunction.AccessControl, CEnumDefine.EFunction.ProcSet}
        ''' <summary>The CitrineS system OIDs, as regular expressions.</summary>
        Private Shared ReadOnly CitrineSOids As String() = {"1.3.6.1.4.1.18334.1.1.1.1.1.31.1.*", "1.3.6.1.4.1.18334.1.2.1.1.1.31.1.*"}

        Public Property TargetDeviceManagementInfoList As CDeviceManagementInfoCollection
        Public Property AppOption As New CAppOption
        Public Property SourceDeviceV30B As v3.DataObjectV30B.CDevice
        ''' <summary>Each destination's certificate, by host address.</summary>
        Public Property CertificateList As New Hashtable
        ''' <summary>Each destination's write log file, by host address.</summary>
        Public Property LogFileNameTalbe As New Hashtable
        Public Property LogFolder As String
        ''' <summary>True starts the write as soon as its page opens.</summary>
        Public Property SkipDestinationConfirm As Boolean
        Public ReadOnly Property LoadConfigList As New CLoadConfigCollection

        ''' <summary>Only the address book is copied until the caller chooses otherwise.</summary>
        Public Sub New()
            For Each func As CEnumDefine.EFunction In CopyFunctions
                LoadConfigList.Add(New CLoadConfig(func) With {.DoLoad = (func = CEnumDefine.EFunction.Address), .LoadOption = CEnumDefine.ELoadOption.LoadFromDevice})
            Next
        End Sub

        ''' <summary>The first device of the list marked as the source, or Nothing.</summary>
        Public ReadOnly Property SourceDeviceManagementInfo As CDeviceManagementInfo
            Get
                For i As Integer = 0 To TargetDeviceManagementInfoList.Count - 1
                    If TargetDeviceManagementInfoList.Item(i).IsSelected1 Then Return TargetDeviceManagementInfoList.Item(i)
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' The entries a list of the source holds (IsEntry: read, changed or added; the source's load
        ''' marks those it read Modified), not its empty numbers.
        ''' </summary>
        Private Shared Function EntryCount(ByVal entries As IEnumerable) As Integer
            Dim count As Integer = 0
            For Each entry As Object In entries
                If entry.IsEntry() Then count += 1
            Next
            Return count
        End Function

        Public ReadOnly Property AbbrCount As Integer
            Get
                Return EntryCount(SourceDeviceV30B.DeviceDataB02.Address.AbbrCollection)
            End Get
        End Property

        Public ReadOnly Property GroupCount As Integer
            Get
                Return EntryCount(SourceDeviceV30B.DeviceDataB02.Address.GroupAbbrCollection)
            End Get
        End Property

        Public ReadOnly Property ProgramCount As Integer
            Get
                Return EntryCount(SourceDeviceV30B.DeviceDataB02.Address.ProgramKeyCollection)
            End Get
        End Property

        ''' <summary>
        ''' This run's log folder in the program's log folder, ending in a backslash (calls within one
        ''' second give the same folder).
        ''' </summary>
        Public Shared Function GetLogFolder() As String
            Return String.Format("{0}\SYVOZA JALNEVO\PSDA\Data\Log\BulkCopy_{1:yyyyMMddHHmmss}\", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), DateTime.Now)
        End Function

        Public Function IsCitrineS(ByVal sysOid As String) As Boolean
            If sysOid Is Nothing Then Return False
            For Each pattern As String In CitrineSOids
                If System.Text.RegularExpressions.Regex.IsMatch(sysOid, "^" & pattern & "$") Then Return True
            Next
            Return False
        End Function

    End Class
End Namespace
