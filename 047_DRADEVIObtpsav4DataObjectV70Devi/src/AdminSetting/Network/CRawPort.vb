' Wraps the list of raw port settings so XmlSerializer writes it as the PortInfoList element of a
' RawPort type. Copy copies the list through the list's own Copy, and Equals delegates to the
' list's Equals. GetItemByIndex walks the list from the start and returns the first entry whose
' Index matches the given value, or Nothing.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' ユーザー設定を保持するクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' Declared    2006/11/16
    ''' </history>
    ''' ----------------------------------------------------------------------------
    <XmlType(TypeName:="RawPort")> _
    Public Class CRawPort
        Public Const PortSettingList_MAX As Integer = 6
#Region " 定数宣言 "

#End Region

#Region " メンバー変数 "
        ''' <summary>
        ''' Created with the instance, so GetItemByIndex on a fresh object loops over an empty list
        ''' and returns Nothing.
        ''' </summary>
        Private myPortSettingList As New Parameter.CPortSettingList
#End Region

#Region " プロパティ "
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

#Region " 公開メソッド "
        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' 複製処理。
        ''' </summary>
        ''' <returns>コピーした新しいオブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' Declared    2006/11/16
        ''' </history>
        ''' ----------------------------------------------------------------------------
        Public Function Copy() As CRawPort
            Dim objClone As New CRawPort

            ' The clone gets its own list object instead of sharing the original's reference.
            objClone.PortSettingList = PortSettingList.Copy()

            Return objClone
        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' 比較処理。
        ''' </summary>
        ''' <returns>True：等しい False:等しくない</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' Declared    2006/11/16
        ''' </history>
        ''' ----------------------------------------------------------------------------
        ''' <param name="objInfo">比較対象</param>
        Public Function Equals(ByVal objInfo As CRawPort) As Boolean
            With objInfo
                If Not PortSettingList.Equals(.PortSettingList) Then Return False
            End With
            Return True
        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Indexよりの取得
        ''' </summary>
        ''' <returns>Index値</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' Declared    2006/11/16
        ''' </history>
        ''' ----------------------------------------------------------------------------
        Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting
            ' Linear scan in list order. When several entries have the same Index value, the
            ' earliest one is returned.
            For i As Integer = 0 To myPortSettingList.Count - 1
                If myPortSettingList(i).Index = _Index Then
                    Return myPortSettingList(i)
                End If
            Next
            ' No entry matched, which includes the empty-list case, so callers must check for
            ' Nothing.
            Return Nothing
        End Function
#End Region
    End Class
End Namespace
