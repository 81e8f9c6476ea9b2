' Wraps the list of raw-port settings for XML serialization under the element name PortInfoList.
' Copy and Equals pass the whole list to its own Copy and Equals. GetItemByIndex searches the list
' for an entry by its Index value.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Common

Namespace AdminSetting.Network
    <XmlType(TypeName:="RawPort")> _
    Public Class CRawPort

        Private myPortSettingList As New Parameter.CPortSettingList

        ''' <summary>
        ''' The list capacity is six, but this class does not check the list length against it.
        ''' </summary>
        Public Const PortSettingList_MAX As Integer = 6

        ''' <summary>
        ''' CPortInfo(Name/PortNo)オブジェクトのコレクション
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="PortInfoList")> _
        Public Property PortSettingList() As Parameter.CPortSettingList
            Get
                Return Me.myPortSettingList
            End Get
            Set(ByVal Value As Parameter.CPortSettingList)
                Me.myPortSettingList = Value
            End Set
        End Property

        '===========================================================================
        '== メソッド名   : Copy
        '== 処理概要     : 自クラスのデータを別のインスタンスにコピーする
        '== 引  数       : なし
        '== 返  値       : CRawPort
        '== 備  考       : インスタンスがNULL場合、例外を送出する
        '===========================================================================
        Public Overloads Function Copy() As CRawPort
            Dim objTarget As New CRawPort

            With objTarget
                ' The list receives the result of its own Copy rather than this instance's
                ' reference.
                .PortSettingList = Me.PortSettingList.Copy
            End With

            Return objTarget
        End Function

        '===========================================================================
        '== メソッド名   : Equals
        '== 処理概要     : 比較する(MyClass 同士)
        '== 引  数       : なし
        '== 返  値       : True:一致 False:不一致
        '== 備  考       : インスタンスがNULL場合、例外を送出する
        '===========================================================================
        Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean

            With objInfo
                If Not (Me.PortSettingList.Equals(.PortSettingList)) = True Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Scans the list linearly from position 0 and returns the first entry whose Index equals
        ''' the argument. It returns Nothing when there is no match, including when the list is
        ''' empty. For example, with three entries indexed "1", "2" and "3", passing "2" returns the
        ''' second entry and "7" returns Nothing, so callers must check the result.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting
            Dim i As Integer
            For i = 0 To myPortSettingList.Count - 1
                If myPortSettingList(i).Index = _Index Then Return myPortSettingList(i)
            Next
            Return Nothing
        End Function
    End Class
End Namespace
