' Wraps the raw-port setting list for XML serialization and lookup. Copy and Equals pass straight
' through to the list, and GetItemByIndex searches it.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlType(TypeName:="RawPort")> _
    Public Class CRawPort
        ''' <summary>
        '''   PortSettingList With Value
        ''' </summary>
        Public Const PortSettingList_MAX As Integer = 6
        ''' <summary>
        ''' ElementName makes the list appear as PortInfoList in the XML, even though the property
        ''' is PortSettingList, so renaming either one changes the stored format.
        ''' </summary>
        <XmlElement(ElementName:="PortInfoList")> Public Property PortSettingList() As Parameter.CPortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(ByVal value As Parameter.CPortSettingList)
                myPortSettingList = value

            End Set
        End Property
        Private myPortSettingList As Parameter.CPortSettingList = New Parameter.CPortSettingList

        Public Function Copy() As CRawPort
            Dim objCopy As New CRawPort

            With objCopy
                .PortSettingList = Me.PortSettingList.Copy()
            End With

            Return objCopy
        End Function

        Public Function Equals(ByVal objInfo As CRawPort) As Boolean
            With objInfo
                If Not Me.PortSettingList.Equals(.PortSettingList) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Scans the list from the start and returns the first entry whose Index equals _Index, so
        ''' with duplicate indexes the later entries are never returned. An empty list or no match
        ''' gives Nothing, which callers must check for.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting
            Dim i As Integer
            For i = 0 To myPortSettingList.Count - 1
                If myPortSettingList(i).Index = _Index Then
                    Return myPortSettingList(i)
                End If
            Next i
            Return Nothing
        End Function
    End Class
End Namespace
