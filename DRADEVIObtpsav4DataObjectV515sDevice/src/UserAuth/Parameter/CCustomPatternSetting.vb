' Holds three custom-pattern details, written to XML as Custom1, Custom2 and Custom3. Each slot is
' filled by its field initializer with its own empty detail, so no slot is Nothing on a new
' holder. Copy makes a new holder from each detail's own clone. Equals compares the slots in order
' and gives False at the first detail that differs.
Namespace UserAuth.Parameter
    Public Class CCustomPatternSetting

#Region "Member"
        Private myCustom1 As New CCustomPatternSettingDetail
        Private myCustom2 As New CCustomPatternSettingDetail
        Private myCustom3 As New CCustomPatternSettingDetail

#End Region

#Region "Property"
        ''' <summary>
        ''' The fixed element name keeps the stored XML stable if the property name changes.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Custom1")> _
        Public Property Custom1() As CCustomPatternSettingDetail
            Get
                Return myCustom1
            End Get
            Set(ByVal Value As CCustomPatternSettingDetail)
                myCustom1 = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(ElementName:="Custom2")> _
        Public Property Custom2() As CCustomPatternSettingDetail
            Get
                Return myCustom2
            End Get
            Set(ByVal Value As CCustomPatternSettingDetail)
                myCustom2 = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(ElementName:="Custom3")> _
        Public Property Custom3() As CCustomPatternSettingDetail
            Get
                Return myCustom3
            End Get
            Set(ByVal Value As CCustomPatternSettingDetail)
                myCustom3 = Value
            End Set
        End Property
#End Region

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            MyBase.new()
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' 複製を作成する
        ''' </summary>
        ''' <returns>複製されたクラス</returns>
        Public Function Copy() As CCustomPatternSetting

            ' The default details from this constructor are overwritten by the clones below.
            Dim NewInfo As CCustomPatternSetting = New CCustomPatternSetting()

            With NewInfo
                ' A slot set to Nothing makes this throw NullReferenceException.
                .Custom1 = Me.Custom1.Copy()
                .Custom2 = Me.Custom2.Copy()
                .Custom3 = Me.Custom3.Copy()
            End With

            Return NewInfo
        End Function
        ''' <summary>
        ''' 同一の情報かを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のデータ </param>
        ''' <returns>True:同一データ False:同一のデータではない</returns>
        Public Function Equals(ByVal objInfo As CCustomPatternSetting) As Boolean

            ' Picked when the argument's static type is this class; Nothing as the argument throws
            ' NullReferenceException at the first comparison.
            Dim Info As CCustomPatternSetting = objInfo
            If Not Me.Custom1.Equals(Info.Custom1) Then Return False
            If Not Me.Custom2.Equals(Info.Custom2) Then Return False
            If Not Me.Custom3.Equals(Info.Custom3) Then Return False
            Return True
        End Function
#End Region
    End Class
End Namespace
