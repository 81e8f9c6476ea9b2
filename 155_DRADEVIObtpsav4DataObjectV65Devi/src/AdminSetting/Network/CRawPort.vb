' Wraps a list of raw port settings for XmlSerializer under the element name RawPort, and writes
' the list as PortInfoList. Copy clones the list through its own Copy, Equals defers to the list's
' Equals, and GetItemByIndex finds one entry by its Index value.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="RawPort")> _
    Public Class CRawPort


        Private myPortSettingList As CPortSettingList
#Region "Constant"
        Public Const PortSettingList_MAX As Integer = 6
#End Region

#Region "Property"


        ''' <summary>
        ''' The element name is PortInfoList rather than the property name, so renaming the property
        ''' leaves the XML unchanged.
        ''' </summary>
        <XmlElement(ElementName:="PortInfoList")> _
        Public Property PortSettingList As CPortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(ByVal value As CPortSettingList)
                myPortSettingList = value
            End Set
        End Property

#End Region

        Sub New()
            myPortSettingList = New CPortSettingList
        End Sub

        Public Function Copy() As CRawPort
            Dim objCopy As New CRawPort
            With objCopy
                .PortSettingList = Me.PortSettingList.Copy

            End With
            Return objCopy
        End Function

        Public Function Equals(ByVal objInfo As CRawPort) As Boolean

            With objInfo
                If Me.PortSettingList.Equals(.PortSettingList) = False Then
                    Return False
                End If

            End With

            Return True

        End Function


        ''' <summary>
        ''' Scans the list in order and returns the first entry whose Index equals _Index, or
        ''' Nothing when none matches, so callers must check for Nothing.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CPortSetting
            For i As Integer = 0 To myPortSettingList.Count - 1
                If myPortSettingList(i).Index = _Index Then
                    Return myPortSettingList(i)
                End If
            Next
            Return Nothing
        End Function

    End Class
End Namespace
