' Wraps a single enable setting as text, serialized under the type name UserTrackName; Copy and
' Equals work only on that one string, which starts empty.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType("UserTrackName")> _
Public Class CUserTrackName

#Region " Field "

    ''XmlElementは順序で指定できない(属性は指定可能)

    ''' <summary>有効設定</summary>
    Private myEnable As String = "" 'String(v4.DataObjectV70.Device.Address.Parameter.CUserTrackName.xsd)

#End Region

#Region " Access Info "

    ''' <summary>有効設定</summary>
    Public Property Enable() As String
        Get
            Enable = myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

#End Region

#Region " Constructor "

    Public Sub New()

    End Sub

#End Region

#Region " Copy Equals "

    ''' <summary>
    ''' コピーを返します。
    ''' </summary>
    ''' <returns>コピー</returns>
    Public Function Copy() As CUserTrackName
        ' There is no SetDefault here, so resetting this setting means creating a new instance.
        Copy = New CUserTrackName
        Copy.Enable = Enable

    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>True:等価 / False:不等価</returns>
    Public Overloads Function Equals(ByVal objInfo As CUserTrackName) As Boolean
        ' Equality is an ordinal, case-sensitive comparison of Enable; a Nothing argument throws
        ' NullReferenceException rather than returning False.
        With objInfo
            If Me.Enable.Equals(.Enable) = False Then Return False       '有効設定

        End With
        Return True
    End Function

#End Region

End Class
End Namespace
