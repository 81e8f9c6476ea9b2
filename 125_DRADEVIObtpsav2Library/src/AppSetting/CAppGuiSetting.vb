Imports DRADEVIO.bt.psa.v2.Library.FileUtility
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary

Namespace AppSetting
    ''' <summary>
    ''' GUI settings of the program, kept as an XML file: the columns of the device list.
    ''' </summary>
    Public Class CAppGuiSetting
        Private m_DeviceListListSetting As CListViewControl

        ''' <summary>
        ''' Columns of the device list; Nothing when none are stored.
        ''' </summary>
        Public Property DeviceListListSetting() As CListViewControl
            Get
                Return m_DeviceListListSetting
            End Get
            Set(ByVal value As CListViewControl)
                m_DeviceListListSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Reads the settings from _FileName; a missing or unreadable file gives empty settings.
        ''' </summary>
        Public Shared Function CreateInstance(ByVal _FileName As String) As CAppGuiSetting
            Dim setting As CAppGuiSetting = CType(CXmlUtility.LoadFromFile(_FileName, New CAppGuiSetting), CAppGuiSetting)
            If setting Is Nothing Then
                setting = New CAppGuiSetting
            End If
            Return setting
        End Function
    End Class
End Namespace
