' Wraps a Parameter.CPortSettingList under the XML type name RawPort, written as the element
' PortInfoList. Copy and Equals delegate to the list's own Copy and Equals. GetItemByIndex looks
' up one entry by its Index value.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    <XmlType(TypeName:="RawPort")> _
    Public Class CRawPort
        Public Const PortSettingList_MAX As Integer = 6

#Region "Properties"
        Private myPortSettingList As New Parameter.CPortSettingList
        ''' <summary>
        ''' Renames the element to PortInfoList, so XML that uses the property name PortSettingList
        ''' is not bound to it on reading.
        ''' </summary>
        <XmlElement(ElementName:="PortInfoList")> _
        Public Property PortSettingList() As Parameter.CPortSettingList
            Get
                Return Me.myPortSettingList
            End Get
            Set(ByVal value As Parameter.CPortSettingList)
                Me.myPortSettingList = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Function"
        Public Function Copy() As CRawPort
            Dim obj As New CRawPort
            With obj
                .PortSettingList = Me.PortSettingList.Copy
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean
            With objInfo
                If Not Me.PortSettingList.Equals(.PortSettingList) Then Return False
            End With
            Return True
        End Function


#End Region

        ''' <summary>
        ''' Scans from position 0 and returns the first entry whose Index equals _Index, so with
        ''' duplicates the earliest entry wins. An empty list or no match returns Nothing, which
        ''' callers must check.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting
            Dim i As Integer
            For i = 0 To Me.myPortSettingList.Count - 1
                If Me.myPortSettingList(i).Index = _Index Then Return Me.myPortSettingList(i)
            Next
            Return Nothing
        End Function

    End Class
End Namespace
