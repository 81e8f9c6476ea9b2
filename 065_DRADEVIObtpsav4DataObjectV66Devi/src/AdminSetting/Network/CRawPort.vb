' Wraps the list of RAW port settings under the XML type name RawPort, with the list written as
' the element PortInfoList. Copy and Equals pass the work to the list's own methods, and
' GetItemByIndex finds one entry by its Index.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>RAWポート情報</summary>
    <XmlType(TypeName:="RawPort")> _
    Public Class CRawPort
#Region "Field"

#End Region

#Region "Const"
        Public Const PortSettingList_MAX As Integer = 6
#End Region

#Region "Property"
        ''' <summary>[その他]ポート設定リスト</summary>
        <XmlElement(ElementName:="PortInfoList")> _
        Public Property PortSettingList As CPortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(value As CPortSettingList)
                myPortSettingList = value
            End Set
        End Property
        ''' <summary>
        ''' A list is created for every instance, so GetItemByIndex can read Count on a new object
        ''' without a null check.
        ''' </summary>
        Private myPortSettingList As New CPortSettingList
#End Region

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "copy"
        ''' <summary>
        ''' 領域を追加してメンバのコピーをおこなう
        ''' </summary>
        Public Function Copy() As CRawPort
            Dim objNew As New CRawPort

            With objNew
                'ポート設定リスト
                .PortSettingList = Me.PortSettingList.Copy
            End With

            Return objNew
        End Function

#End Region

#Region "Equals"

        ''' <summary>
        ''' メンバの比較をおこなう
        ''' </summary>
        ''' <param name="objInfo">比較先オブジェクト</param>
        ''' <returns>True:等価/False:非等価</returns>
        Public Function Equals(ByVal objInfo As CRawPort) As Boolean

            With objInfo
                'ポート設定リスト
                If Not PortSettingList.Equals(.PortSettingList) Then Return False
            End With

            Return True
        End Function

#End Region

#Region "public Method"
        ''' <summary>
        ''' Scans the list in order and returns the first entry whose Index equals the argument, so
        ''' with duplicates the later entries are never returned here. It returns Nothing when
        ''' nothing matches or the list is empty.
        ''' </summary>
        Public Function GetItemByIndex(_Index As String) As CPortSetting
            For i = 0 To myPortSettingList.Count - 1
                If myPortSettingList(i).Index = _Index Then
                    Return myPortSettingList(i)
                End If
            Next
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
