' Wraps one CPortSettingList so that it serializes as the element PortInfoList under the XML type
' RawPort. The constructor builds an empty list, and Copy, Equals and GetItemByIndex dereference
' that list directly. Copy and Equals pass the work to the list's own Copy and Equals.
' GetItemByIndex scans the list for an entry by its Index.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network


    ''' <summary>
    ''' Raw設定を表すクラス
    ''' </summary>
    <XmlType(TypeName:="RawPort")> _
    Public Class CRawPort

        ''' <summary>
        ''' ポート設定情報リスト アイテム最大数
        ''' </summary>
        Public Const PortSettingList_MAX As Integer = 6

        ''' <summary>
        ''' ポート設定情報リスト
        ''' </summary>
        Private myPortSettingList As CPortSettingList

        ''' <summary>
        ''' ポート設定情報リスト プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>ポート設定情報リスト</returns>
        ''' <remarks>ポート設定情報リスト プロパティー</remarks>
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
        ''' CRawPortクラスのインスタンスを新しく生成す
        ''' </summary>
        ''' <remarks>CRawPortクラスのインスタンスを新しく生成す</remarks>
        Public Sub New()
            ' Created here so the other members can use the list at once; it becomes Nothing only
            ' if a caller assigns Nothing through PortSettingList.
            myPortSettingList = New CPortSettingList
        End Sub

        ''' <summary>
        ''' インスタンス内のプロパティの内容で同じ値を持つ CRawPortの新しいインスタンスを作成します
        ''' </summary>
        ''' <returns>新しいインスタンス</returns>
        ''' <remarks> インスタンス内のプロパティの内容で同じ値を持つ CRawPortの新しいインスタンスを作成します</remarks>
        Public Function Copy() As CRawPort
            Dim objItem As New CRawPort
            With objItem
                ' The copy receives the result of CPortSettingList.Copy rather than this
                ' instance's list reference.
                .PortSettingList = PortSettingList.Copy
            End With
            Return objItem
        End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:同じインスタンス False:異なるインスタンス</returns>
        ''' <remarks>比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean
            With objInfo
                ' Equality depends only on the list's Equals; passing Nothing for objInfo raises a
                ' NullReferenceException when .PortSettingList is read.
                If PortSettingList.Equals(.PortSettingList) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        '「印刷ポート」プロパティの読込

        Public Function GetItemByIndex(ByVal _Index As String) As CPortSetting

            Dim i As Integer
            ' Linear scan from position 0 that returns the first entry whose Index matches _Index.
            ' With Index values 1, 2, 2, a lookup of 2 returns the second entry and the third is
            ' never reached; an empty list or no match falls through to Nothing.
            For i = 0 To Me.myPortSettingList.Count - 1
                If Me.myPortSettingList.Item(i).Index = _Index Then
                    Return Me.myPortSettingList.Item(i)
                End If
            Next
            Return Nothing

        End Function

    End Class

End Namespace
