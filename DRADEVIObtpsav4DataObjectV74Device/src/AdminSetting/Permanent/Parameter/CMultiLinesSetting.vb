' Holds a multi-line fax configuration as an XML-serializable value object: three
' circuit-parameter blocks, each paired with a fax ID string, plus one function block and one
' line-setting block. The constructor gives every member a new object or an empty string, so Copy
' and Equals can reach into each member of a freshly built instance. Copy gives each nested block
' the result of that block's own Copy and carries the strings over. Equals walks the members in a
' fixed order and returns False at the first mismatch.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter
<XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")>
Public Class CMultiLinesSetting
    <XmlElement("CircuitParameter")>
    Public Property CircuitParameter As CMultiLinesCircuitParameter
    <XmlElement("CircuitParameter3")>
    Public Property CircuitParameter3 As CMultiLinesCircuitParameter
    <XmlElement("CircuitParameter4")>
    Public Property CircuitParameter4 As CMultiLinesCircuitParameter

    ''' <summary>
    ''' The XML element is named Function while the property is MultiLinesFunction, so serialized
    ''' documents must use the Function tag for this block.
    ''' </summary>
    <XmlElement("Function")>
    Public Property MultiLinesFunction As CMultiLinesFunction
    <XmlElement("LineSetting")>
    Public Property LineSetting As CMultiLinesLineSetting
 
    ''' <summary>
    ''' These strings carry no XmlElement attribute, so the XmlSerializer writes them under their
    ''' property names.
    ''' </summary>
    Public Property MultiLinesFaxID As String
    Public Property MultiLinesFaxID3 As String
    Public Property MultiLinesFaxID4 As String

    Public Sub New()
        CircuitParameter = New CMultiLinesCircuitParameter
        MultiLinesFunction = New CMultiLinesFunction
        LineSetting = New CMultiLinesLineSetting
        MultiLinesFaxID = ""
        CircuitParameter3 = New CMultiLinesCircuitParameter
        MultiLinesFaxID3 = ""
        CircuitParameter4 = New CMultiLinesCircuitParameter
        MultiLinesFaxID4 = ""

    End Sub

    Public Function Copy() As CMultiLinesSetting
        Dim target As New CMultiLinesSetting
        With target
            .CircuitParameter = Me.CircuitParameter.Copy
            .MultiLinesFunction = Me.MultiLinesFunction.Copy
            .LineSetting = Me.LineSetting.Copy
            .MultiLinesFaxID = Me.MultiLinesFaxID
            .CircuitParameter3 = Me.CircuitParameter3.Copy
            .MultiLinesFaxID3 = Me.MultiLinesFaxID3
            .CircuitParameter4 = Me.CircuitParameter4.Copy
            .MultiLinesFaxID4 = Me.MultiLinesFaxID4
        End With
        Return target
    End Function
    ''' <summary>
    ''' The argument must not be Nothing, since the first access to .CircuitParameter would raise
    ''' NullReferenceException. Nested blocks are compared by their own Equals, and strings by
    ''' ordinal, case-sensitive String.Equals, so "ABC" and "abc" differ.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CMultiLinesSetting) As Boolean
        With objInfo

            If Not Me.CircuitParameter.Equals(.CircuitParameter) Then
                Return False
            End If
            If Not Me.MultiLinesFunction.Equals(.MultiLinesFunction) Then
                Return False
            End If
            If Not Me.LineSetting.Equals(.LineSetting) Then
                Return False
            End If
            ' Calling Equals on Me.MultiLinesFaxID raises NullReferenceException if this
            ' instance's ID was set to Nothing; the constructor's empty default avoids that for
            ' new objects.
            If Not Me.MultiLinesFaxID.Equals(.MultiLinesFaxID) Then
                Return False
            End If
            If Not Me.CircuitParameter3.Equals(.CircuitParameter3) Then
                Return False
            End If
            If Not Me.MultiLinesFaxID3.Equals(.MultiLinesFaxID3) Then
                Return False
            End If
            If Not Me.CircuitParameter4.Equals(.CircuitParameter4) Then
                Return False
            End If
            If Not Me.MultiLinesFaxID4.Equals(.MultiLinesFaxID4) Then
                Return False
            End If


        End With
        Return True
    End Function
End Class

End Namespace
