' Keeps one On/Off enable setting as text, serialized under the type name WithPrint and starting
' as "Off". The Boolean IsEnable, hidden from XML, maps True to "On" and False to "Off". Enable
' exposes the raw string that is serialized, copied and compared.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType("WithPrint")> _
Public Class CWithPrint

#Region " Field "

    ''XmlElementは順序で指定できない(属性は指定可能)

    Public Const ComOnOffEnabledOff As String = "Off"
    ''' <summary>
    ''' オプション：有効
    ''' </summary>
    Public Const ComOnOffEnabledOn As String = "On"

    ''' <summary>有効設定</summary>
    Private myEnable As String = ComOnOffEnabledOff 'String(v4.DataObjectV70.Device.Address.Parameter.CWithPrint.xsd)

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
    Public Function Copy() As CWithPrint
        Copy = New CWithPrint
        Copy.Enable = Enable

    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>True:等価 / False:不等価</returns>
    Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
        With objInfo
            ' Raw text is compared here, so "on" and "Off" differ even though IsEnable is False
            ' for both.
            If Me.Enable.Equals(.Enable) = False Then Return False       '有効設定

        End With
        Return True
    End Function

#End Region

#Region " SetDefault "

    ''' <summary>
    ''' DefaultSetting
    ''' </summary>
    Public Sub SetDefault()
        ' Restores the same "Off" value that the field initializer gives a new instance.
        myEnable = ComOnOffEnabledOff       '有効設定
    End Sub

#End Region

#Region "Enable As Boolean"

    ''' <summary>
    ''' 有効区分
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Only the exact text "On" is enabled; "on", an empty string or any other value reads
            ' as False.
            If Me.myEnable = ComOnOffEnabledOn Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Always stores one of the two constants, so after this setter runs, Enable is either
            ' "On" or "Off".
            If value Then
                Me.myEnable = ComOnOffEnabledOn
            Else
                Me.myEnable = ComOnOffEnabledOff
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
