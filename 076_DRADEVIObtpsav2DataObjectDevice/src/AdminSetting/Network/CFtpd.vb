' Represents the FTP server setting as a single enable flag kept as text and defaulting to
' "False". Copy and the typed Equals both work on that one string. IsEnable converts it to and
' from Boolean and is excluded from XML, so only the text form is serialized.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' [FTP Server]プロトコル情報
    ''' </summary>
    ''' <remarks>[FTP Server]機種能力用</remarks>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CFtpd

#Region "Define"
#End Region

#Region "Method"
        Public Function Copy() As CFtpd
            Dim newObj As New CFtpd
            With newObj
                .Enable = Me.Enable
            End With
            Copy = newObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFtpd) As Boolean
            With objInfo
                ' Ordinal, case-sensitive: "True" and "true" compare unequal here even though
                ' IsEnable reads True for both.
                If Not Enable.Equals(.Enable) Then Return False
            End With
            Equals = True
        End Function
#End Region

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Property"
        ''' <summary>[FTP Server]有効状態を設定</summary>
        Private myEnable As String = "False"

        ''' <summary>
        ''' [FTP Server]有効状態を設定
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
#End Region

#Region "非公開プロパティ"
        ''' <summary>
        ''' [FTP Server]有効状態を設定
        ''' </summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Accepts the Boolean words in any case or numeric text; other text, "" included,
                ' raises InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", the same text form the default uses.
                myEnable = CType(Value, String)
            End Set
        End Property

#End Region

    End Class
End Namespace
