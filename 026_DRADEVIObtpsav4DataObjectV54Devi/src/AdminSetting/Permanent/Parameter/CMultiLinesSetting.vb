Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' The XmlType name identifies this type in stored XML, so renaming it breaks reading existing
    ''' data.
    ''' </summary>
    <XmlType("MultiLinesSetting")> _
    Public Class CMultiLinesSetting
        ''' <summary>
        ''' The three circuit parameters, the function and the line settings are objects with their
        ''' own Copy and Equals. The fax IDs are plain strings.
        ''' </summary>
        Private myCircuitParameter As CMultiLinesCircuitParameter
        Private myMultiLinesFunction As CMultiLinesFunction
        Private myLineSetting As CMultiLinesLineSetting
        Private myMultiLinesFaxID As String
        Private myCircuitParameter3 As CMultiLinesCircuitParameter
        Private myMultiLinesFaxID3 As String
        Private myCircuitParameter4 As CMultiLinesCircuitParameter
        Private myMultiLinesFaxID4 As String

        ''' <summary>
        ''' Element names are fixed here, so renaming the properties leaves the stored XML
        ''' unchanged.
        ''' </summary>
        <XmlElement(ElementName:="CircuitParameter")> _
        Public Property CircuitParameter() As CMultiLinesCircuitParameter
            Get
                Return Me.myCircuitParameter
            End Get
            Set(ByVal value As CMultiLinesCircuitParameter)
                Me.myCircuitParameter = value
            End Set
        End Property

        <XmlElement(ElementName:="CircuitParameter3")> _
        Public Property CircuitParameter3() As CMultiLinesCircuitParameter
            Get
                Return Me.myCircuitParameter3
            End Get
            Set(ByVal value As CMultiLinesCircuitParameter)
                Me.myCircuitParameter3 = value
            End Set
        End Property

        <XmlElement(ElementName:="CircuitParameter4")> _
        Public Property CircuitParameter4() As CMultiLinesCircuitParameter
            Get
                Return Me.myCircuitParameter4
            End Get
            Set(ByVal value As CMultiLinesCircuitParameter)
                Me.myCircuitParameter4 = value
            End Set
        End Property

        ''' <summary>
        ''' The element is named "Function", not after the property. Changing this name would stop
        ''' existing XML from filling MultiLinesFunction.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property MultiLinesFunction() As CMultiLinesFunction
            Get
                Return Me.myMultiLinesFunction
            End Get
            Set(ByVal value As CMultiLinesFunction)
                Me.myMultiLinesFunction = value
            End Set
        End Property

        <XmlElement(ElementName:="LineSetting")> _
        Public Property LineSetting() As CMultiLinesLineSetting
            Get
                Return Me.myLineSetting
            End Get
            Set(ByVal value As CMultiLinesLineSetting)
                Me.myLineSetting = value
            End Set
        End Property

        Public Property MultiLinesFaxID() As String
            Get
                Return Me.myMultiLinesFaxID
            End Get
            Set(ByVal Value As String)
                Me.myMultiLinesFaxID = Value
            End Set
        End Property

        Public Property MultiLinesFaxID3() As String
            Get
                Return Me.myMultiLinesFaxID3
            End Get
            Set(ByVal Value As String)
                Me.myMultiLinesFaxID3 = Value
            End Set
        End Property
        Public Property MultiLinesFaxID4() As String
            Get
                Return Me.myMultiLinesFaxID4
            End Get
            Set(ByVal Value As String)
                Me.myMultiLinesFaxID4 = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every child object is created here, and XmlSerializer runs this constructor before
            ' reading. A child missing from stored XML keeps its defaults, and Copy and Equals
            ' find it set.
            Me.myCircuitParameter = New CMultiLinesCircuitParameter
            Me.myMultiLinesFunction = New CMultiLinesFunction
            Me.myLineSetting = New CMultiLinesLineSetting
            Me.myMultiLinesFaxID = ""
            Me.myCircuitParameter3 = New CMultiLinesCircuitParameter
            Me.myMultiLinesFaxID3 = ""
            Me.myCircuitParameter4 = New CMultiLinesCircuitParameter
            Me.myMultiLinesFaxID4 = ""
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CMultiLinesSetting
            Dim sendObj As New CMultiLinesSetting
            With sendObj
                ' Child objects go through their own Copy. Fax IDs are immutable strings and are
                ' simply assigned.
                .CircuitParameter = Me.CircuitParameter.Copy()
                .MultiLinesFunction = Me.MultiLinesFunction.Copy()
                .LineSetting = Me.LineSetting.Copy()
                .MultiLinesFaxID = Me.MultiLinesFaxID
                .CircuitParameter3 = Me.CircuitParameter3.Copy()
                .MultiLinesFaxID3 = Me.MultiLinesFaxID3
                .CircuitParameter4 = Me.CircuitParameter4.Copy()
                .MultiLinesFaxID4 = Me.MultiLinesFaxID4
            End With
            Return sendObj
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMultiLinesSetting) As Boolean
            With objInfo
                ' objInfo and every child must not be Nothing. Each child applies its own case
                ' rules: monitor sound and most function flags ignore case, while fax IDs are
                ' compared case-sensitively.
                If Not Me.CircuitParameter.Equals(.CircuitParameter) Then Return False
                If Not Me.MultiLinesFunction.Equals(.MultiLinesFunction) Then Return False
                If Not Me.LineSetting.Equals(.LineSetting) Then Return False
                If Not Me.MultiLinesFaxID.Equals(.MultiLinesFaxID) Then Return False
                If Not Me.CircuitParameter3.Equals(.CircuitParameter3) Then Return False
                If Not Me.MultiLinesFaxID3.Equals(.MultiLinesFaxID3) Then Return False
                If Not Me.CircuitParameter4.Equals(.CircuitParameter4) Then Return False
                If Not Me.MultiLinesFaxID4.Equals(.MultiLinesFaxID4) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
