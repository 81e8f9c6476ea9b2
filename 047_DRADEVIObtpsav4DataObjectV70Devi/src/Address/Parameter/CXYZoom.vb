' Holds X and Y zoom factors as text, each starting at "1". SetDefault restores both to "1", Copy
' duplicates them, and Equals compares them. CZoom holds one of these and calls its Copy, Equals
' and SetDefault.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType("XYZoom")> _
Public Class CXYZoom

#Region " Field "

    ''XmlElementは順序で指定できない(属性は指定可能)

    ''' <summary>Ｘ軸倍率</summary>
    Private myX As String = "1"                               'String(v4.DataObjectV70.Device.Address.Parameter.CXYZoom.xsd)
    ''' <summary>Ｙ軸倍率</summary>
    Private myY As String = "1"                               'String(v4.DataObjectV70.Device.Address.Parameter.CXYZoom.xsd)

#End Region

#Region " Access Info "

    ''' <summary>Ｘ軸倍率</summary>
    Public Property X() As String
        Get
            X = myX
        End Get
        Set(ByVal Value As String)
            myX = Value
        End Set
    End Property
    ''' <summary>Ｙ軸倍率</summary>
    Public Property Y() As String
        Get
            Y = myY
        End Get
        Set(ByVal Value As String)
            myY = Value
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
    Public Function Copy() As CXYZoom
        Copy = New CXYZoom
        Copy.X = X
        Copy.Y = Y
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>True:等価 / False:不等価</returns>
    Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
        With objInfo
            ' The factors are compared as text, not as numbers, so "1" and "1.0" count as
            ' different.
            If Me.X.Equals(.X) = False Then Return False       'Ｘ軸倍率
            If Me.Y.Equals(.Y) = False Then Return False       'Ｙ軸倍率
        End With
        Return True
    End Function

#End Region

#Region " SetDefault "

    ''' <summary>
    ''' DefaultSetting
    ''' </summary>
    Public Sub SetDefault()
        ' Matches the field initializers, so a reset object equals a new one.
        myX = "1"       'Ｘ軸倍率
        myY = "1"       'Ｙ軸倍率
    End Sub

#End Region

End Class
End Namespace
