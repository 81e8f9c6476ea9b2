' Holds two text settings, an enable flag and an output mode, as an XML-serializable settings
' object in the DataObjectV70.Device.Address.Parameter XML namespace. Both start as empty strings.
' Copy builds a new instance field by field, Equals compares the two strings in order, and
' SetDefault puts both back to empty.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.Address.Parameter")> _
Public Class CTxMode

#Region " Field "


    ''XmlElementは順序で指定できない(属性は指定可能)

    ''' <summary>有効設定</summary>
    Private myEnable As String = "" 'String(v4.DataObjectV70.Device.Address.Parameter.CTxMode.xsd)
    ''' <summary>出力設定</summary>
    Private myMode As String = "" 'String(v4.DataObjectV70.Device.Address.Parameter.CTxMode.xsd)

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
    ''' <summary>出力設定</summary>
    Public Property Mode() As String
        Get
            Mode = myMode
        End Get
        Set(ByVal Value As String)
            myMode = Value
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
    Public Function Copy() As CTxMode
        ' Strings are immutable, so assigning them is enough to make the copy independent; the
        ' copy shares no mutable state with this object.
        Copy = New CTxMode
        Copy.Enable = Enable
        Copy.Mode = Mode
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>True:等価 / False:不等価</returns>
    Public Overloads Function Equals(ByVal objInfo As CTxMode) As Boolean
        ' Both strings are compared with String.Equals, which is ordinal and case-sensitive, so
        ' "On" and "on" differ. A Nothing argument, or a property on this side set to Nothing,
        ' throws NullReferenceException instead of returning False.
        With objInfo
            If Me.Enable.Equals(.Enable) = False Then Return False       '有効設定
            If Me.Mode.Equals(.Mode) = False Then Return False       '出力設定
        End With
        Return True
    End Function

#End Region

#Region " SetDefault "

    ''' <summary>
    ''' DefaultSetting
    ''' </summary>
    Public Sub SetDefault()
        ' Writes the fields directly, giving the same state that a new instance starts with.
        myEnable = ""       '有効設定
        myMode = ""       '出力設定
    End Sub

#End Region


End Class
End Namespace
