' Holds the on/off switch and the permitted-address list for limiting the printing of received
' mail, as an object that can be serialized to XML. The raw "On"/"Off" string in Enable is what
' goes to XML. IsEnable is left out of XML and gives a Boolean view of the same field. Copy
' rebuilds both members, taking the list through its own Copy, and Equals compares them in order
' and returns False at the first difference.
Namespace AdminSetting.Network
''' <summary>
''' メール受信印刷制限クラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(TypeName:="MailReceivePrintLimit")> _
Public Class CMailReceivePrintLimit

    Private Const Enable_On As String = "On"
    Private Const Enable_Off As String = "Off"

    ''' <summary>Enable</summary>
    Private myEnable As String
    ''' <summary>Enable</summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property

    ''' <summary>許可アドレス一覧</summary>
    Private myPermissionAddressList As Parameter.CPrintLimitList
    ''' <summary>許可アドレス一覧</summary>
    <System.Xml.Serialization.XmlArrayItem(ElementName:="PermissionAddress", Type:=GetType(Parameter.CPrintLimit), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
     System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property PermissionAddressList() As Parameter.CPrintLimitList
        Get
            Return Me.myPermissionAddressList
        End Get
        Set(ByVal Value As Parameter.CPrintLimitList)
            Me.myPermissionAddressList = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New()
        ' XmlSerializer builds instances through this parameterless constructor, so a document
        ' without Enable or the list keeps these values: disabled, plus a list from the list
        ' class's own constructor.
        Me.myEnable = Enable_Off
        Me.myPermissionAddressList = New Parameter.CPrintLimitList
    End Sub

    ''' <summary>
    ''' インスタンスの複製を作成します
    ''' </summary>
    ''' <returns>複製されたインスタンス</returns>
    ''' <remarks>
    ''' インスタンスの複製を作成します。
    ''' </remarks>
    Public Function Copy() As CMailReceivePrintLimit
        Dim obj As New CMailReceivePrintLimit

        obj.Enable = Me.Enable
        ' The list comes from its own Copy method rather than being assigned by reference, so the
        ' new object does not hold this instance's list reference.
        obj.PermissionAddressList = Me.PermissionAddressList.Copy()

        Return obj
    End Function

    ''' <summary>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </summary>
    ''' <param name="objInfo">このクラスのインスタンス</param>
    ''' <returns>等しい場合：True; 等しくない場合：False</returns>
    ''' <remarks>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </remarks>
    Public Overloads Function Equals(ByVal objInfo As CMailReceivePrintLimit) As Boolean
        ' objInfo and both of this instance's members must be non-Nothing, or member access throws
        ' NullReferenceException. Enable is compared with ordinal, case-sensitive String.Equals,
        ' so "on" and "On" differ.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then
                Return False
            ElseIf Not Me.PermissionAddressList.Equals(.PermissionAddressList) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' Enable の有効／無効を設定する
    ''' </summary>
    ''' <returns>Enableの有効／無効</returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Only a value equal to "On" gives True. "Off", an empty string, Nothing or other text
            ' gives False. The VB = operator treats Nothing as an empty string, so this never
            ' throws, and this getter never rewrites the field.
            If Me.myEnable = Enable_On Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' The setter writes only the two canonical strings, so values set through the Boolean
            ' view always serialize as "On" or "Off".
            If Value = True Then
                Me.myEnable = Enable_On
            Else
                Me.myEnable = Enable_Off
            End If
        End Set
    End Property

End Class
End Namespace
