' Holds the PC-fax setting and several number and name display flags as strings, with constructor
' defaults, a field-by-field Copy and an Equals.
Namespace AdminSetting.Permanent.Parameter
Public Class CMultiLinesFunction
  
    Public Property PcFaxSetting As String
    Public Property NumberDisplay As String
    Public Property NumberDisplay3 As String
    Public Property NumberDisplay4 As String
    Public Property NameDisplay As String

    Public Sub New()
        PcFaxSetting = "None"
        ' Flags kept as the text "false"; Equals lower-cases before comparing, so "False" and
        ' "false" match.
        NumberDisplay = "false"
        NumberDisplay3 = "false"
        NumberDisplay4 = "false"
        NameDisplay = ""
    End Sub
    Public Function Copy() As CMultiLinesFunction
        Dim target As New CMultiLinesFunction
        With target
            .PcFaxSetting = Me.PcFaxSetting
            .NumberDisplay = Me.NumberDisplay
            .NumberDisplay3 = Me.NumberDisplay3
            .NumberDisplay4 = Me.NumberDisplay4
            .NameDisplay = Me.NameDisplay
        End With
        Return target
    End Function
    ''' <summary>
    ''' PcFaxSetting is compared exactly, the other four after ToLower with the current culture, so
    ''' NameDisplay "Abc" equals "abc"; every field of both objects must be non-Nothing or the call
    ''' throws.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CMultiLinesFunction) As Boolean
        With objInfo
            If Not Me.PcFaxSetting.Equals(.PcFaxSetting) Then
                Return False
            End If
            If Not Me.NumberDisplay.ToLower.Equals(.NumberDisplay.ToLower) Then
                Return False
            End If
            If Not Me.NumberDisplay3.ToLower.Equals(.NumberDisplay3.ToLower) Then
                Return False
            End If
            If Not Me.NumberDisplay4.ToLower.Equals(.NumberDisplay4.ToLower) Then
                Return False
            End If
            If Not Me.NameDisplay.ToLower.Equals(.NameDisplay.ToLower) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
