#If DENEBRENNEVOPH10PLUGIN Or MITALIOPLUGIN Then
Namespace GUI.Common
#Else
Namespace GUI.MdiChild.AddressSetting
#End If
    ''' <summary>
    ''' The send-mode filter of an address list: one checked item per send mode of the list, and
    ''' whether entries of a send mode are shown.
    ''' </summary>
    Public Class CFilter

        Private m_FilterList As CheckedListBox
        Private m_ParameterInfo As CParameterInfo
        Private m_SendModes As New List(Of String)
        Private m_Shown As New List(Of Boolean)

        Public Sub New(ByVal _FilterList As CheckedListBox, ByVal _ParameterInfo As CParameterInfo)
            m_FilterList = _FilterList
            m_ParameterInfo = _ParameterInfo
        End Sub

        ''' <summary>
        ''' Fills the list with the send modes, all of them checked (shown). The last, empty mode
        ''' stands for the unregistered entries.
        ''' </summary>
        Public Sub Initialize(ByVal strSendModeList() As String, ByVal enmAbbrType As CParameterInfo.AbbrType)
            m_FilterList.Items.Clear()
            m_SendModes.Clear()
            m_Shown.Clear()
            For Each strSendMode As String In strSendModeList
                Dim strName As String = m_ParameterInfo.GetSendModeName(strSendMode, enmAbbrType, strSendMode <> "")
                m_FilterList.Items.Add(If(strName = "", m_ParameterInfo.GetSendModeName("None", enmAbbrType, False), strName), True)
                m_SendModes.Add(strSendMode)
                m_Shown.Add(True)
            Next
        End Sub

        ''' <summary>
        ''' True when entries of the send mode are shown; a mode that is not in the list is shown.
        ''' </summary>
        Public Function IsCheckSendMode(ByVal strSendMode As String) As Boolean
            Dim intIndex As Integer = m_SendModes.IndexOf(strSendMode)
            Return intIndex < 0 OrElse m_Shown(intIndex)
        End Function

        ''' <summary>
        ''' Takes the new check state of an item from its ItemCheck event, which comes before the
        ''' list changes it.
        ''' </summary>
        Public Sub SetFilterItem(ByVal e As ItemCheckEventArgs)
            m_Shown(e.Index) = (e.NewValue = CheckState.Checked)
        End Sub

    End Class
End Namespace
