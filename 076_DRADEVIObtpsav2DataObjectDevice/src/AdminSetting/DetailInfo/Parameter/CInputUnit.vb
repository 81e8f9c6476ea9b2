' Wraps the input-tray list that CLoadingOption exposes as InputUnit. Copy and Equals pass
' straight through to the CTrayCollection's own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' 給紙ユニット
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CInputUnit

        ''' <summary>
        ''' Created at construction so a new CInputUnit can be copied and compared at once. Setting
        ''' TrayList to Nothing makes Copy and Equals throw NullReferenceException.
        ''' </summary>
        Private myTrayList As New CTrayCollection

        ''' <summary>
        ''' 給紙トレイ
        ''' </summary>
        Public Property TrayList() As CTrayCollection
            Get
                Return myTrayList
            End Get
            Set(ByVal value As CTrayCollection)
                myTrayList = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトと同じ値を持つオブジェクトを生成します.
        ''' </summary>
        ''' <returns>生成された値を持つオブジェクト</returns>
        Public Function Copy() As CInputUnit

            Dim objInfo As New CInputUnit
            With objInfo
                ' The new unit receives the list returned by TrayList.Copy, not this unit's own
                ' TrayList object.
                .TrayList = Me.TrayList.Copy()
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 指定されたオブジェクトと値が等しいかどうかを判定します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>値が等しい場合、Trueを返します.</returns>
        Public Function Equals(ByVal objInfo As CInputUnit) As Boolean
            With objInfo
                If Not Me.TrayList.Equals(.TrayList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
