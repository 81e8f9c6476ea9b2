' Wraps a list of raw port settings for XML serialization and looks up an entry by its Index text.
' The list object is created with the instance, copied through its own Copy and compared through
' its own Equals.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' RAWPORTクラス
    ''' </summary>
    <XmlType(TypeName:="RawPort")> Public Class CRawPort

        ''' <summary>PortSettingListの最大数(6)</summary>
        Public Const PortSettingList_MAX As Int32 = 6


        ''' <summary>
        ''' XmlElement names the element PortInfoList, so the XML name differs from the property
        ''' name. PortSettingList_MAX (6) is declared for callers and is not checked in this class.
        ''' </summary>
        Private myPortSettingList As New Parameter.CPortSettingList
        ''' <summary>PortSettingListを取得・設定します</summary>
        ''' <value>PortSettingList</value>
        <XmlElement(ElementName:="PortInfoList")> _
          Public Property PortSettingList() As Parameter.CPortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(ByVal Value As Parameter.CPortSettingList)
                myPortSettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' データのコピーを行います
        ''' </summary>
        ''' <returns>コピーされたデータ</returns>
        ''' <remarks>各変数のコピーは各プロパティで行います。</remarks>
        Public Function Copy() As CRawPort
            Dim objNew As New CRawPort()

            With objNew
                ' The new instance gets the list's own copy rather than this instance's list
                ' object.
                .PortSettingList = PortSettingList.Copy
            End With

            Return objNew


        End Function

        ''' <summary>
        ''' データの比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True(一致) / False(不一致)</returns>
        ''' <remarks>各変数の比較をに各プロパティで行います。</remarks>
        Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean

            With objInfo
                ' objInfo must not be Nothing, and equality is decided entirely by the list's
                ' Equals.
                If Me.PortSettingList.Equals(.PortSettingList) = False Then
                    Return False
                End If
            End With


            Return True

        End Function


        ''' <summary>IndexのポートをPortSettingListプロパティから取得します</summary>
        ''' <param name="_Index">Index</param>
        ''' <returns>ポート設定</returns>
        ''' <remarks>指定されたインデックスがプロパティ内に存在しない場合はnullを返します</remarks>
        Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting

            ' The scan is linear from the start. With duplicate Index values the first match wins.
            ' If nothing matches, or the list is empty, the loop ends and Nothing is returned, so
            ' callers must check for it.
            For i As Int32 = 0 To myPortSettingList.Count - 1
                If Me.myPortSettingList(i).Index = _Index Then
                    Return Me.myPortSettingList(i)
                End If
            Next

            Return Nothing

        End Function

    End Class
End Namespace
