' Wraps the list of raw port settings under the XML type name "RawPort". The constructor creates
' the list, and Copy and Equals pass to the list's own Copy and Equals. GetItemByIndex finds a
' single entry in the list by its Index value.
Option Strict Off
Option Explicit On 

Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="RawPort")> _
    Public Class CRawPort
        Private myPortSettingList As CPortSettingList

        ''' <summary>
        ''' Upper limit for the list size; this class does not enforce it.
        ''' </summary>
        Public Const PortSettingList_MAX As Integer = 6                 'MAX

        ''' <summary>
        ''' In XML the list appears as the element "PortInfoList", not under the property name, so
        ''' renaming the property leaves the XML unchanged but changing ElementName does not.
        ''' </summary>
        <XmlElement(ElementName:="PortInfoList")> _
        Public Property PortSettingList() As CPortSettingList
            Get
                PortSettingList = myPortSettingList
            End Get
            Set(ByVal Value As CPortSettingList)
                myPortSettingList = Value
            End Set
        End Property

        Public Sub New()
            myPortSettingList = New CPortSettingList
        End Sub

        Public Function Copy() As CRawPort
            Dim objInfo As CRawPort
            Dim bufRawPort As CRawPort

            objInfo = New CRawPort

            bufRawPort = objInfo
            With bufRawPort
                .PortSettingList = PortSettingList.Copy()
            End With

            Return objInfo
        End Function


        Public Function Equals(ByVal objInfo As CRawPort) As Boolean
            Dim buf As CRawPort

            buf = objInfo
            If Not PortSettingList.Equals(buf.PortSettingList) Then Return False

            buf = Nothing

            Return True
        End Function

        ''' <summary>
        ''' Scans the list from position 0 to Count - 1 and returns the first entry whose Index
        ''' equals _Index. If several entries match, the earliest wins; an empty list or no match
        ''' returns Nothing.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CPortSetting
            Dim i As Integer
            Dim bufInfo As CPortSetting

            For i = 0 To myPortSettingList.Count - 1
                If myPortSettingList.Item(i).Index = _Index Then
                    bufInfo = myPortSettingList.Item(i)
                    Return bufInfo
                End If
            Next

            Return Nothing
        End Function

    End Class
End Namespace
