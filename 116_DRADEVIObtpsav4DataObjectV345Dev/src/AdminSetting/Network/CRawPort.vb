' Wraps the list of raw port settings in an XML-serializable object. Copy and Equals pass straight
' through to the list's own Copy and Equals, and GetItemByIndex finds an entry by its Index value
' with a linear scan.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  '''   Raw Port.
  ''' </summary>
  <XmlType(TypeName:="RawPort")> _
  Public Class CRawPort

#Region " Constants "

    ''' <summary>
    '''   Maximum number of Port Setting List.
    ''' </summary>
    Public Const PortSettingList_MAX As Integer = 6

#End Region

#Region " Properties "

    ''' <summary>
    ''' XmlElement writes the list under the element name PortInfoList, so XML using that name maps
    ''' back to this property.
    ''' </summary>
    Private myPortSettingList As New Parameter.CPortSettingList
    ''' <summary>
    '''   Port Setting List.
    ''' </summary>
    <XmlElement(ElementName:="PortInfoList")> _
    Public Property PortSettingList() As Parameter.CPortSettingList
      Get
        Return myPortSettingList
      End Get
      Set(ByVal Value As Parameter.CPortSettingList)
        myPortSettingList = Value
      End Set
    End Property

#End Region

#Region " Constructors "

    Public Sub New()
    End Sub

#End Region

#Region " Methods "

    '-----------------------------------------------------------------------
    ' Copy.
    '-----------------------------------------------------------------------
    Public Function Copy() As CRawPort
      Dim _Copy As New CRawPort

      With _Copy
        ' The list is set from its own Copy instead of sharing the reference held here.
        .PortSettingList = PortSettingList.Copy
      End With

      Return _Copy
    End Function

    '-----------------------------------------------------------------------
    ' Equals.
    '-----------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean

      With objInfo
        If (Not PortSettingList.Equals(.PortSettingList)) Then Return False
      End With

      Return True
    End Function

#End Region

    ''' <summary>
    ''' Returns the first entry whose Index matches _Index, scanning from position 0; it returns
    ''' Nothing when no entry matches or the list is empty, so callers must check for Nothing.
    ''' </summary>
    Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting

      For _idx As Integer = 0 To myPortSettingList.Count - 1
        If myPortSettingList.Item(_idx).Index = _Index Then
          Return myPortSettingList.Item(_idx)
        End If
      Next _idx

      Return Nothing

    End Function

  End Class

End Namespace
