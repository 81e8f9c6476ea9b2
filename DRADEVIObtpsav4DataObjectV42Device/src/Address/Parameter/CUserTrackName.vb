' Holds one string setting, Enable, that XmlSerializer reads and writes under the type name
' UserTrackName, with Copy making a field-by-field duplicate and Equals comparing by value.
Namespace Address.Parameter
''' <summary>
''' USER/TRACK/サービス利用制限情報格プロパティ
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="UserTrackName")> _
Public Class CUserTrackName
    ''' <summary>
    ''' Starts as an empty string in the constructor, so Equals can call String.Equals on it for any
    ''' new instance.
    ''' </summary>
    Private myEnable As String

    ''' <summary>
    ''' 利用可能状態プロパティ
    ''' </summary>
    Public Property Enable() As String
        Get
            Enable = myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        myEnable = ""
    End Sub

    ''' <summary>
    ''' インスタンスコピー関数
    ''' </summary>
    Public Function Copy() As CUserTrackName
        Dim objNew As New CUserTrackName
        With objNew
            .Enable = Enable
        End With
        Copy = objNew
    End Function

    ''' <summary>
    ''' インスタンス比較関数
    ''' </summary>
    ''' <param name="objInfo">比較したいインスタンス</param>
    Public Function Equals(ByVal objInfo As CUserTrackName) As Boolean
        With objInfo
            ' Ordinal string comparison, so "A" and "a" count as different; objInfo must not be
            ' Nothing because the With block reads it directly.
            If Not (Enable.Equals(.Enable)) Then
                Equals = False
                Exit Function
            End If
        End With
        Equals = True
    End Function

End Class
End Namespace
