' Carries AppleTalk protocol settings for XML serialization: an enable flag kept as text that
' defaults to "False", a printer name, and a nested zone object. Copy and the typed Equals handle
' the two strings directly and delegate the zone to its own Copy and Equals. IsEnable is a Boolean
' view over the same enable string and is marked XmlIgnore, so only the string form is serialized.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' [Apple Talk]プロトコール情報
    ''' </summary>
    ''' <remarks>[Apple Talk]機種能力用</remarks>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CAppleTalk

#Region "Define"
        ''' <summary>[Apple Talk]ゾーン設定</summary>
        Private myZone As Parameter.CZone
#End Region

#Region "Method"
        Public Function Copy() As CAppleTalk
            Dim newObj As New CAppleTalk
            With newObj
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName

                ' The zone goes through its own Copy rather than being assigned by reference, so
                ' the new instance does not share this zone object.
                .Zone = Me.Zone.Copy()
            End With
            Copy = newObj
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive string comparison: Enable "True" against "true" returns False
        ''' even though IsEnable reads True on both; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAppleTalk) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not PrinterName.Equals(.PrinterName) Then Return False
                If Not Zone.Equals(.Zone) Then Return False
            End With
            Equals = True
        End Function
#End Region

#Region "Constructor"
        Public Sub New()
            ' Gives every new instance a zone object, so Copy and Equals can call Zone members
            ' without a check.
            myZone = New Parameter.CZone
        End Sub
#End Region

#Region "Property"
        ''' <summary>[Apple Talk]有効状態を設定</summary>
        Private myEnable As String = "False"
        ''' <summary>[Apple Talk]プリンタ名を設定</summary>
        Private myPrinterName As String = ""

        ''' <summary>
        ''' [Apple Talk]有効状態を設定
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

        ''' <summary>[Apple Talk] プリンタ名を設定</summary>
        ''' <value>プリンタ名</value>
        ''' <returns>プリンタ名</returns>
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
        End Property

        ''' <summary>[Apple Talk]ゾーン設定</summary>
        ''' <value>ゾーン</value>
        ''' <returns>ゾーン</returns>
        Public Property Zone() As Parameter.CZone
            Get
                Return myZone
            End Get
            Set(ByVal Value As Parameter.CZone)
                myZone = Value
            End Set
        End Property
#End Region

#Region "非公開プロパティ"
        ''' <summary>
        ''' [Apple Talk]有効状態を設定
        ''' </summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' CType from String to Boolean accepts "True"/"False" in any letter case and
                ' numeric text ("0" gives False, any other number gives True). Any other text, ""
                ' included, raises InvalidCastException; the default "False" converts cleanly.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Converting a Boolean to String yields "True" or "False", so after IsEnable =
                ' True the Enable property reads "True".
                myEnable = CType(Value, String)
            End Set
        End Property

#End Region

    End Class
End Namespace
