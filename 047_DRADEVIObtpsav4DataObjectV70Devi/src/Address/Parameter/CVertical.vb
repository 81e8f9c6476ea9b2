' Holds a print placement setting: an enable flag kept as text, a direction meant to be one of the
' Top or Bottom constants, and a position value. The enable flag is reachable both as the
' serialized string Enable and as the Boolean IsEnable, which is hidden from XML and converts with
' CBool. Equals compares the flag through IsEnable, and it compares the position as a number when
' both sides parse as numbers.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType("Vertical")> _
Public Class CVertical

    'Directionが取りうる値
    Public Const ComComVerticalDirectionTop As String = "Top"      'ComComVerticalDirectionTop:Top(v4.DataObjectV70.Device.Address.Parameter.CVertical.xsd)
    ''' <summary>
    ''' Direction is a plain string, and no member checks it against these two values.
    ''' </summary>
    Public Const ComComVerticalDirectionBottom As String = "Bottom"      'ComComVerticalDirectionBottom:Bottom(v4.DataObjectV70.Device.Address.Parameter.CVertical.xsd)

#Region " Field "

    ''XmlElementは順序で指定できない(属性は指定可能)

    ''' <summary>有効設定</summary>
    Private myEnable As String = False      'String(v4.DataObjectV70.Device.Address.Parameter.CVertical.xsd)
    ''' <summary>印字方向</summary>
    Private myDirection As String = ""       'String(v4.DataObjectV70.Device.Address.Parameter.CVertical.xsd)
    ''' <summary>印字位置</summary>
    Private myValue As String = ""       'String(v4.DataObjectV70.Device.Address.Parameter.CVertical.xsd)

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

    ''' <summary>印字方向</summary>
    Public Property Direction() As String
        Get
            Direction = myDirection
        End Get
        Set(ByVal Value As String)
            myDirection = Value
        End Set
    End Property

    ''' <summary>印字位置</summary>
    Public Property Value() As String
        Get
            Value = myValue
        End Get
        Set(ByVal Value As String)
            myValue = Value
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
    Public Function Copy() As CVertical
        Copy = New CVertical
        Copy.Enable = Enable
        Copy.Direction = Direction
        Copy.Value = Value
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>True:等価 / False:不等価</returns>
    Public Overloads Function Equals(ByVal objInfo As CVertical) As Boolean
        With objInfo
            ' The flags are compared as Booleans, so "True", "true" and "1" all count as the same
            ' enabled state. CBool throws InvalidCastException for text it cannot convert, so such
            ' a value on either side makes this comparison fail with an exception.
            If Me.IsEnable.Equals(.IsEnable) = False Then Return False       '有効設定
            If Me.Direction.Equals(.Direction) = False Then Return False       '印字方向
            ' When both positions are numeric, they are compared as Doubles formatted back to
            ' text: "10" and "10.0" both become "10" and match. Otherwise the raw strings must
            ' match exactly.
            If IsNumeric(Me.Value) And IsNumeric(.Value) Then
                If CDbl(Me.Value).ToString().Equals(CDbl(.Value).ToString()) = False Then Return False
            Else
                If Me.Value.Equals(.Value) = False Then Return False       '印字位置
            End If

        End With
        Return True
    End Function

#End Region

#Region " SetDefault "

    ''' <summary>
    ''' DefaultSetting
    ''' </summary>
    Public Sub SetDefault()
        ' False is stored in its string form, matching the field initializer, so IsEnable reads it
        ' back as False.
        myEnable = False       '有効設定
        myDirection = ""       '印字方向
        myValue = ""       '印字位置
    End Sub

#End Region

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' The conversion runs on every read; the stored text stays as it was until the setter
            ' runs.
            Return CBool(myEnable)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the Boolean in its string form, "True" or "False", which is then what Enable
            ' serializes.
            myEnable = value
        End Set
    End Property

End Class
End Namespace
