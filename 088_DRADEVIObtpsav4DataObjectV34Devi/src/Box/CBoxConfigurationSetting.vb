' Holds a box count and its maximum as strings, with copying and field-by-field comparison.
Namespace Box
''' <summary>
''' ボックス本数設定保持用クラス
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV34.Device.Box")> _
Public Class CBoxConfigurationSetting
    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Private myNumberOfBox As String = ""
    ''' <summary>
    ''' Both values are kept as text and start empty; nothing here parses them or checks that the
    ''' count stays within the maximum.
    ''' </summary>
    Private myMaxNumberOfBox As String = ""

    Public Property NumberOfBox() As String
        Get
            Return myNumberOfBox
        End Get
        Set(ByVal Value As String)
            myNumberOfBox = Value
        End Set
    End Property

    Public Property MaxNumberOfBox() As String
        Get
            Return myMaxNumberOfBox
        End Get
        Set(ByVal Value As String)
            myMaxNumberOfBox = Value
        End Set
    End Property

    ''' <summary>
    ''' コピー関数
    ''' </summary>
    ''' <returns>コピー値</returns>
    Public Function Copy() As CBoxConfigurationSetting
        Dim objInfo As New CBoxConfigurationSetting
        With objInfo
            .NumberOfBox = Me.NumberOfBox
            .MaxNumberOfBox = Me.MaxNumberOfBox
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較関数
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
        With objInfo
            ' String.Equals is ordinal and case-sensitive, so "5" and "05" count as different. If
            ' this side's field is Nothing the call throws; if only the other side's is Nothing
            ' the result is False.
            If Me.NumberOfBox.Equals(.NumberOfBox) = False Then Return False
            If Me.MaxNumberOfBox.Equals(.MaxNumberOfBox) = False Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
