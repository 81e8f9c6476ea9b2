' Wraps a list of raw-port settings for XmlSerializer, cloning and comparing the list as a whole
' and looking up one entry by its Index value.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="RawPort")> _
    Public Class CRawPort
#Region "Constants"
        ' [PortSettingList].Length
        Public Const PortSettingList_MAX As Integer = 6
#End Region

#Region "Constructors"
        Public Sub New()
        End Sub
#End Region

#Region "Methods"

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CRawPort
            Dim Obj As New CRawPort
            With Obj
                ' The list must be non-Nothing. Copy and Equals both forward to the list type's
                ' own methods.
                .PortSettingList = Me.PortSettingList.Copy()
            End With
            Return Obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean
            Dim tmpObjInfo As CRawPort = objInfo 'キャスト

            If Not Me.PortSettingList.Equals(tmpObjInfo.PortSettingList) Then
                Return False
            End If
            Return True

        End Function

        ''' <summary>
        ''' GetItemByIndex
        ''' </summary>
        ''' <param name="_Index"></param>
        ''' <returns></returns>
        ''' <remarks>Indexの値からダイアログオブジェクトを取得するメソッド</remarks>
        Public Function GetItemByIndex(ByVal _Index As String) As CPortSetting
            ' Linear scan that returns the first entry whose Index equals _Index under VB's =
            ' operator. An empty list or no match returns Nothing, so callers must check the
            ' result. PortSettingList_MAX (6) is not applied by this lookup.
            For i As Integer = 0 To myPortSettingList.Count - 1
                If myPortSettingList(i).Index = _Index Then
                    Return myPortSettingList(i)
                End If
            Next
            Return Nothing
        End Function
#End Region

#Region "Properties"

        ''' <summary>
        ''' PortSettingList
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="PortInfoList")> _
        Public Property PortSettingList() As CPortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(ByVal Value As CPortSettingList)
                myPortSettingList = Value
            End Set
        End Property
        ''' <summary>
        ''' The XmlElement attribute on PortSettingList names the element PortInfoList, so the XML
        ''' uses that name rather than the property name.
        ''' </summary>
        Private myPortSettingList As New CPortSettingList()

#End Region
    End Class
End Namespace
