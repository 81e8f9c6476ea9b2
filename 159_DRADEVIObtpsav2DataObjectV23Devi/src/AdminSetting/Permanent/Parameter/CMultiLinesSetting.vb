' Groups a CMultiLinesCircuitParameter, a CMultiLinesFunction and a CMultiLinesLineSetting into
' one object. The constructor creates each child. Copy calls each child's Copy to build a separate
' tree, and Equals delegates to each child's Equals in turn, so neither method meets Nothing on a
' fresh instance. Replacing a child with Nothing through its setter makes both methods raise
' NullReferenceException.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesSetting
        '      <xs:element minOccurs="1" name="CircuitParameter">
        Private myCircuitParameter As CMultiLinesCircuitParameter
        Public Property CircuitParameter() As CMultiLinesCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal Value As CMultiLinesCircuitParameter)
                myCircuitParameter = Value
            End Set
        End Property

        '      <xs:element minOccurs="1" name="MultiLinesFunction">
        Private myMultiLinesFunction As CMultiLinesFunction
        Public Property MultiLinesFunction() As CMultiLinesFunction
            Get
                Return myMultiLinesFunction
            End Get
            Set(ByVal Value As CMultiLinesFunction)
                myMultiLinesFunction = Value
            End Set
        End Property

        '      <xs:element minOccurs="1" name="LineSetting">
        Private myLineSetting As CMultiLinesLineSetting
        Public Property LineSetting() As CMultiLinesLineSetting
            Get
                Return myLineSetting
            End Get
            Set(ByVal Value As CMultiLinesLineSetting)
                myLineSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Each child must exist, because Copy and Equals call methods on all three.
        ''' </summary>
        Public Sub New()
            myCircuitParameter = New CMultiLinesCircuitParameter
            myMultiLinesFunction = New CMultiLinesFunction
            myLineSetting = New CMultiLinesLineSetting
        End Sub

        ''' <summary>
        ''' The result shares no child object with this instance. For example, changing
        ''' copy.LineSetting.Line2Setting leaves the original's value as it was, because
        ''' CMultiLinesLineSetting.Copy creates a new instance.
        ''' </summary>
        Public Function Copy() As CMultiLinesSetting
            Dim objInfo As New CMultiLinesSetting
            With objInfo
                .CircuitParameter = CircuitParameter.Copy
                .MultiLinesFunction = MultiLinesFunction.Copy
                .LineSetting = LineSetting.Copy
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Compares the whole tree: the circuit parameter down to its monitor sound, then the
        ''' functions, then the line setting. The first mismatch returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMultiLinesSetting) As Boolean
            With objInfo
                If Not CircuitParameter.Equals(.CircuitParameter) Then
                    Return False
                End If
                If Not MultiLinesFunction.Equals(.MultiLinesFunction) Then
                    Return False
                End If
                If Not LineSetting.Equals(.LineSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
