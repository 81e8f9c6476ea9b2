' Holds one WEP setting group: two flags kept as text and a nested key list, in a form
' XmlSerializer reads and writes under the InterfaceSetting XML namespace. Copy builds a new
' instance field by field and takes the key list from its own Copy. Equals checks the two text
' values and then hands the list to the list's own Equals.
Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep

#Region "メンバ変数"
        Private myEnable As String = ""
        Private myUseKey As String = ""
        ''' <summary>
        ''' Starts as a new list rather than Nothing, so Copy and Equals can call into it on a
        ''' freshly built instance. If Nothing is assigned through the setter, both calls would
        ''' throw NullReferenceException.
        ''' </summary>
        Private myKeyList As CKeyList = New CKeyList
#End Region

#Region "プロパティ"
        ''' --- 有効 ---
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' --- 絞込認証機能有効 ---
        Public Property UseKey() As String
            Get
                Return myUseKey
            End Get
            Set(ByVal value As String)
                myUseKey = value
            End Set
        End Property
        ''' --- WEP Key 一覧 ---
        Public Property KeyList() As CKeyList
            Get
                Return myKeyList
            End Get
            Set(ByVal value As CKeyList)
                myKeyList = value
            End Set
        End Property
#End Region

#Region "機能"

        ''' <summary>
        ''' CWep クラスのインスタンスと同じ情報をもつ、別のCWepクラスのインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成された CWep クラスのインスタンス</returns>
        Public Function Copy() As CWep

            Dim objInstance As New CWep
            With objInstance

                ' 情報を取得
                .Enable = Enable
                .UseKey = UseKey
                ' The key list comes from its own Copy, so the new instance does not receive this
                ' instance's list reference.
                .KeyList = KeyList.Copy()
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 指定したCWepクラスの情報がこのインスタンスと同じかどうかをテストします。
        ''' </summary>
        ''' <param name="objInfo">このインスタンスと比較するCWepクラス</param>
        ''' <returns>オブジェクトが同じ情報であればTrue、異なれば False</returns>
        Public Function Equals(ByVal objInfo As CWep) As Boolean

            ' objInfo must not be Nothing. Text values compare with String.Equals, which is
            ' ordinal and case-sensitive, so "True" and "true" count as different. The first
            ' mismatch returns False at once.
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not UseKey.Equals(.UseKey) Then
                    Return False
                End If
                If Not KeyList.Equals(.KeyList) Then
                    Return False
                End If
            End With
            Return True
        End Function


#End Region

    End Class

End Namespace
