' Holds Bonjour settings as two strings: an enable flag that defaults to "False" and a service
' name that defaults to "". With no nested objects, Copy is complete after assigning the two
' strings, and the typed Equals compares the same pair. IsEnable exposes the enable text as a
' Boolean and is excluded from XML, so a serialized instance carries only the string form.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' [Bonjour]プロトコール情報
    ''' </summary>
    ''' <remarks>[Bonjour]機種能力用</remarks>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CBonjour

#Region "Define"
#End Region

#Region "Method"
        Public Function Copy() As CBonjour
            Dim newObj As New CBonjour
            With newObj
                .Enable = Me.Enable
                .BonjourName = Me.BonjourName
            End With
            Copy = newObj
        End Function

        ''' <summary>
        ''' Both comparisons are ordinal and case-sensitive. Example: Enable "true" against "True"
        ''' with equal names returns False, although IsEnable converts both to True. objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBonjour) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not BonjourName.Equals(.BonjourName) Then Return False
            End With
            Equals = True
        End Function
#End Region

#Region "Constructor"
        ''' <summary>
        ''' The body is empty because the field initializers already give Enable "False" and an
        ''' empty name; XmlSerializer needs this public parameterless constructor.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Property"
        ''' <summary>[Bonjour]有効状態を設定</summary>
        Private myEnable As String = "False"
        ''' <summary>[Bonjour]名称設定</summary>
        Private myBonjourName As String = ""

        ''' <summary>
        ''' [Bonjour]有効状態を設定
        ''' </summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' [Bonjour]名称設定
        ''' </summary>
        ''' <value>[Bonjour]名称</value>
        ''' <returns>[Bonjour]名称</returns>
        Public Property BonjourName() As String
            Get
                Return myBonjourName
            End Get
            Set(ByVal Value As String)
                myBonjourName = Value
            End Set
        End Property
#End Region

#Region "非公開プロパティ"
        ''' <summary>
        ''' [Bonjour]有効状態を設定
        ''' </summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Throws InvalidCastException when the enable text is neither a Boolean word in
                ' any case nor numeric text. The default "False" converts to False.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CType(Value, String)
            End Set
        End Property

#End Region

    End Class
End Namespace
