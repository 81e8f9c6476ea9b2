' Groups several line settings into one XML-serializable object: three circuit-parameter and
' fax-ID pairs (one unnumbered, one ending in 3, one ending in 4), plus a function object and a
' line-setting object. The constructor creates every sub-object and sets each string to empty.
' That matters because Copy and Equals dereference each property without null checks, so they work
' on a fresh instance. Copy calls Copy on each sub-object and assigns the strings. Equals compares
' the members in a fixed order and stops at the first mismatch.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesSetting
        ''' <summary>
        ''' The unnumbered pair, myCircuitParameter and myMultiLinesFaxID, sits beside the numbered
        ''' pairs 3 and 4, and each pair is handled the same way in Copy and Equals.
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
        ''' XmlElement fixes the element names, while the fax-ID strings carry no attribute and are
        ''' written under their property names.
        ''' </summary>
        <XmlElement(ElementName:="CircuitParameter")> _
        Public Property CircuitParameter() As CMultiLinesCircuitParameter
            Get
                Return (myCircuitParameter)
            End Get
            Set(ByVal Value As CMultiLinesCircuitParameter)
                myCircuitParameter = Value
            End Set
        End Property

        <XmlElement(ElementName:="CircuitParameter3")> _
        Public Property CircuitParameter3() As CMultiLinesCircuitParameter
            Get
                Return (myCircuitParameter3)
            End Get
            Set(ByVal Value As CMultiLinesCircuitParameter)
                myCircuitParameter3 = Value
            End Set
        End Property

        <XmlElement(ElementName:="CircuitParameter4")> _
        Public Property CircuitParameter4() As CMultiLinesCircuitParameter
            Get
                Return (myCircuitParameter4)
            End Get
            Set(ByVal Value As CMultiLinesCircuitParameter)
                myCircuitParameter4 = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as element "Function", not under the property name MultiLinesFunction, so XML
        ''' read back must use that name.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property MultiLinesFunction() As CMultiLinesFunction
            Get
                Return (myMultiLinesFunction)
            End Get
            Set(ByVal Value As CMultiLinesFunction)
                myMultiLinesFunction = Value
            End Set
        End Property

        <XmlElement(ElementName:="LineSetting")> _
        Public Property LineSetting() As CMultiLinesLineSetting
            Get
                Return (myLineSetting)
            End Get
            Set(ByVal Value As CMultiLinesLineSetting)
                myLineSetting = Value
            End Set
        End Property

        Public Property MultiLinesFaxID() As String
            Get
                Return (myMultiLinesFaxID)
            End Get
            Set(ByVal Value As String)
                myMultiLinesFaxID = Value
            End Set
        End Property

        Public Property MultiLinesFaxID3() As String
            Get
                Return (myMultiLinesFaxID3)
            End Get
            Set(ByVal Value As String)
                myMultiLinesFaxID3 = Value
            End Set
        End Property

        Public Property MultiLinesFaxID4() As String
            Get
                Return (myMultiLinesFaxID4)
            End Get
            Set(ByVal Value As String)
                myMultiLinesFaxID4 = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer calls this parameterless constructor before reading, so any element
        ''' missing from the input keeps these defaults rather than being Nothing.
        ''' </summary>
        Public Sub New()
            myCircuitParameter = New CMultiLinesCircuitParameter()
            myMultiLinesFunction = New CMultiLinesFunction()
            myLineSetting = New CMultiLinesLineSetting()
            myMultiLinesFaxID = ""
            myCircuitParameter3 = New CMultiLinesCircuitParameter()
            myMultiLinesFaxID3 = ""
            myCircuitParameter4 = New CMultiLinesCircuitParameter()
            myMultiLinesFaxID4 = ""

        End Sub

        ''' <summary>
        ''' Sub-objects go through their own Copy, while the strings are assigned directly, which is
        ''' enough because String is immutable.
        ''' </summary>
        Public Function Copy() As CMultiLinesSetting

            Dim work As New CMultiLinesSetting()

            With work
                .CircuitParameter = Me.CircuitParameter.Copy()
                .MultiLinesFunction = Me.MultiLinesFunction.Copy()
                .LineSetting = Me.LineSetting.Copy()
                .MultiLinesFaxID = Me.MultiLinesFaxID
                .CircuitParameter3 = Me.CircuitParameter3.Copy()
                .MultiLinesFaxID3 = Me.MultiLinesFaxID3
                .CircuitParameter4 = Me.CircuitParameter4.Copy()
                .MultiLinesFaxID4 = Me.MultiLinesFaxID4
            End With
            Return work
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and every property on both sides must be set, since each
        ''' comparison dereferences them. Members are compared in this order: circuit parameter,
        ''' function, line setting, fax ID, then pair 3 and pair 4. The first difference returns
        ''' False. Fax IDs compare ordinally, so "A" and "a" differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMultiLinesSetting) As Boolean

            With objInfo
                If (Not Me.CircuitParameter.Equals(.CircuitParameter)) Then
                    Return (False)
                End If
                If (Not Me.MultiLinesFunction.Equals(.MultiLinesFunction)) Then
                    Return (False)
                End If
                If (Not Me.LineSetting.Equals(.LineSetting)) Then
                    Return (False)
                End If
                If (Not Me.MultiLinesFaxID.Equals(.MultiLinesFaxID)) Then
                    Return (False)
                End If
                If (Not Me.CircuitParameter3.Equals(.CircuitParameter3)) Then
                    Return (False)
                End If

                If (Not Me.MultiLinesFaxID3.Equals(.MultiLinesFaxID3)) Then
                    Return (False)
                End If
                If (Not Me.CircuitParameter4.Equals(.CircuitParameter4)) Then
                    Return (False)
                End If

                If (Not Me.MultiLinesFaxID4.Equals(.MultiLinesFaxID4)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class

End Namespace
