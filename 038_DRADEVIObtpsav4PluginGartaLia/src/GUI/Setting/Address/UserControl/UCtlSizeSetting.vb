Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Edits one size in one of three unit types. Values cross the boundary as millimetre text and are
''' held internally as integer centi-micrometers. InitControl must run before SetData, because it
''' picks the unit, the ranges and the visible spinners.
''' </summary>
Public Class UCtlSizeSetting

#Region "IUCtlSetting メンバ"

    ''' <summary>
    ''' The sender is always this control, never the spinner that changed, so a listener cannot tell
    ''' which field moved.
    ''' </summary>
    Public Event DataChanged(ByVal sender As Object)

    ' =======================================================
    ' @Return Return the text in the unit-label, 
    ' and all the value type are not used here.
    ' =======================================================
    Public Property UnitText As String
        Get
            Return Me.lblUnit.Text
        End Get
        Set(ByVal value As String)
            Me.lblUnit.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Decides which spinner SetData writes, GetGUI reads and GetText formats. The other spinners
    ''' stay hidden.
    ''' </summary>
    Private myUnitType As CEnumDefine.UnitType
    Private myItemName As String
    Private myMaxMilli As Double
    Private myMinMilli As Double
    Private myMaxInch As Double
    Private myMinInch As Double
    ''' <summary>
    ''' In the fraction limits, "Up" holds whole inches and "Down" holds sixteenths.
    ''' </summary>
    Private myMaxInchFractionUp As Integer
    Private myMaxInchFractionDown As Integer
    Private myMinInchFractionUp As Integer
    Private myMinInchFractionDown As Integer
    Private myUnit As String

    ' =======================================================
    ' @Brief Load the setting data to UserControl from the external.
    ' such as CDataAreaSetting Use this interface to input 
    ' the initial data.
    ' @Param ByVal strText As String
    ' Input data, determined by each different UserControl.
    ' =======================================================
    Public Sub SetData(ByVal strMilli As String)

        Dim intMicroMeter As Integer = 0

        Me.RemoveHandlerProcess()

        ' When string input, convert to centi-micrometer
        If IsNumeric(strMilli) Then
            ' A failed conversion leaves 0, the same as non-numeric text. Only the Inch branch
            ' below clamps that 0 up to the minimum.
            If Not CCalc.MilliMeterToCentMicroMeter(CDbl(strMilli), intMicroMeter) Then
                intMicroMeter = 0
            End If
        Else
            intMicroMeter = 0
        End If

        ' The data of GUI should in each different units,
        ' what will input from the outside always in MilliMeter,
        ' so here will do the trasform.
        Select Case Me.myUnitType

            ' for the Metric
            Case CEnumDefine.UnitType.Metric

                ' On the metric unit, the centi-micrometer should be 
                ' transform to millimeters with one valid decimal.
                CFormUtility.ToMilliMeter(intMicroMeter, Me.numMetric)

            ' for the Inch
            Case CEnumDefine.UnitType.Inch
                ' These limits come from myMaxInch and myMinInch, which stay 0 until InitControl
                ' has run.
                Dim intMaxMicroMeter As Integer
                Dim intMinMicroMeter As Integer

                ' Because the data should be in the range of local unit,
                ' here will transform it first. 
                CCalc.InchToCentMicroMeter(Me.myMaxInch, intMaxMicroMeter, False)
                CCalc.InchToCentMicroMeter(Me.myMinInch, intMinMicroMeter, False)
                ' Revision to min or max, when in range , just keep the data
                If intMicroMeter < intMinMicroMeter Then
                    intMicroMeter = intMinMicroMeter
                ElseIf intMicroMeter > intMaxMicroMeter Then
                    intMicroMeter = intMaxMicroMeter
                End If


                ' Transform data to inch unit then set value to GUI.
                CFormUtility.ToInch(intMicroMeter, Me.numInch)
            Case CEnumDefine.UnitType.InchFraction

                ' Because the data should have an integral port and a 
                ' fractional port the fractional part therefore separated.
                CFormUtility.ToInchFraction(intMicroMeter, Me.numInchFractionUp, Me.numInchFractionDown)
        End Select

        ' Handlers are attached only after the value has been written, so the initial load raises
        ' no DataChanged.
        Me.AddHandlerProcess()

    End Sub

    ' =======================================================
    ' @Brief Get the value of GUI element.                            
    ' @Return The data of GUI and data type depend on the UserControl.
    ' =======================================================
    Public Function GetGUI() As Double

        Dim dblMilliMeter As Double = 0
        Dim intMicroMeter As Integer = 0

        ' The unit will be one of this metric unit have one, 
        ' two or three number after the dicimals ; The inch 
        ' unit have three or four number after the dicimals ;
        ' And the fration unit can percision to 1/16 of a inch.
        Select Case Me.myUnitType

            ' for the metric
            Case CEnumDefine.UnitType.Metric
                intMicroMeter = CFormUtility.FromMilliMeter(Me.numMetric)
            Case CEnumDefine.UnitType.Inch
                intMicroMeter = CFormUtility.FromInch(Me.numInch)
            Case CEnumDefine.UnitType.InchFraction

                ' MaxMilli and MinMilli in this method will make sure
                ' the data won't exceed the limit  
                intMicroMeter = CFormUtility.FromInchFraction(Me.numInchFractionUp, Me.numInchFractionDown, Me.myMaxInchFractionUp, Me.myMaxInchFractionDown, Me.myMinInchFractionUp, Me.myMinInchFractionDown, Me.myMaxMilli, Me.myMinMilli)
        End Select

        ' The internal saved data are all in milliMeter 
        ' for the one have percision in one centi-micrometer
        CCalc.CentMicroMeterToMilliMeter(intMicroMeter, dblMilliMeter)
        ' Returns 0 when myUnitType is none of the three handled types.
        Return dblMilliMeter

    End Function

    ' =======================================================
    ' @Brief When the setting complete, save the value of GUI 
    ' element's control to the external. The related data 
    ' will pass to the value from this Interface 
    ' @Param ByRef strText As String
    ' Any element of CDataAreaSetting is string,
    ' so here use the string data type.
    ' =======================================================
    Public Sub GetData(ByRef strMilli As String)

        ' Transform the data from each unit to string 
        strMilli = Me.GetGUI().ToString()
    End Sub


    Public Function CreateValueList(_Value As String) As String
        Return _Value

    End Function

    Public Function GetValue() As String
        ' ToString uses the current culture, so the decimal separator follows regional settings.
        ' SetData parses with CDbl under the same culture.
        Return Me.CreateValueList(Me.GetGUI().ToString())
    End Function

    ' =======================================================
    ' @Return The Text value on the GUI element
    ' =======================================================
    Public Function GetText() As String

        Select Case Me.myUnitType
            Case CEnumDefine.UnitType.Metric
                Return Me.myItemName & ":" & Me.numMetric.ValueText & Me.lblUnit.Text
            Case CEnumDefine.UnitType.Inch
                Return Me.myItemName & ":" & Me.numInch.ValueText & Me.lblUnit.Text
            Case CEnumDefine.UnitType.InchFraction
                ' If value of fraction part is equal zero (0) just create 
                ' the integral part and if integral part is equal zero (0) 
                ' which must one of the condition,  just create fractional string. 
                If (Me.numInchFractionDown.Value = 0) Then
                    ' Also taken when both parts are 0, so the whole part alone is shown.
                    Return Me.myItemName & ":" & Me.numInchFractionUp.ValueText & Me.myUnit

                ElseIf (Me.numInchFractionUp.Value = 0) Then
                    ' A zero whole part is left out, so 0 and 5 give "name:5", followed by the
                    ' fraction label and the inch unit.
                    Return Me.myItemName & ":" & Me.numInchFractionDown.ValueText & Me.lblUnit.Text & Me.myUnit

                Else
                    ' For example, 2 and 5 give "name:2 5", followed by the fraction label and
                    ' then the inch unit.
                    Return Me.myItemName & ":" & Me.numInchFractionUp.ValueText & " " & Me.numInchFractionDown.ValueText & Me.lblUnit.Text & Me.myUnit

                End If

            Case Else
                Return ""
        End Select
    End Function

#End Region

    ' =======================================================
    ' @Brief Initialize the GUI Control which include of some 
    ' numeric updown in this User Control.
    ' @Param ByVal objDefineItem As CDefineItem
    ' The Object that save the range and properties which 
    ' use to initialize the GUI Control.
    ' @Param ByVal strResource As String
    ' The key of resource the get the item name  
    ' @Param ByVal enmUnitType As CEnumDefine.UnitType
    ' The unit type which for what type of use to display.
    ' @Param ByRef strText As String
    ' The text-value on the label on the right side of GUI 
    ' use to display the applicable value area.
    ' =======================================================
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, ByVal strResource As String, ByVal enmUnitType As CEnumDefine.UnitType, ByRef strAreaText As String, ByVal enmNumericType As CEnumDefine.NumericType)

        ' Each different unit need to set the max and min value 
        ' if not defined in the define,xml
        Dim intMaxMicroMeter As Integer
        Dim intMinMicroMeter As Integer
        ' Range of the value in GUI
        Dim strInput As String
        Dim strMax As String
        Dim strMin As String

        Me.myUnitType = enmUnitType

        ' Only these four numeric types set limits. For any other type, or for a Paper resource
        ' other than the two named ones, myMaxMilli and myMinMilli keep their previous values (0
        ' on the first call).
        Select Case enmNumericType
            Case CEnumDefine.NumericType.Paper
                '----max value of paper of confirg file is 300mm and actual value have to 432mm-----------------
                '----min value of paper of confirg file is 100mm and actual value have to 30mm-----------------
                Select Case enmUnitType
                    Case CEnumDefine.UnitType.InchFraction
                        myMinMilli = 50.8
                    Case Else
                        Select Case strResource
                            Case "PaperFeedDimensionX"
                                myMinMilli = 30 ' mm
                            Case "PaperFeedDimensionY"
                                myMinMilli = 30 ' mm
                        End Select
                End Select
                Select Case strResource
                    Case "PaperFeedDimensionX"
                        myMaxMilli = 297
                    Case "PaperFeedDimensionY"
                        myMaxMilli = 432
                End Select
            Case CEnumDefine.NumericType.OriginalRepairmentWidth
                Select Case enmUnitType
                    Case CEnumDefine.UnitType.Metric
                        myMaxMilli = 50
                        myMinMilli = 0.1
                    Case CEnumDefine.UnitType.Inch
                        myMaxMilli = 50.8
                        myMinMilli = 0.025
                    Case CEnumDefine.UnitType.InchFraction
                        myMaxMilli = 50.8
                        myMinMilli = 1.587
                End Select

            Case CEnumDefine.NumericType.FormAdjustMarginDivideHeight
                myMaxMilli = 30
                Select Case enmUnitType
                    Case CEnumDefine.UnitType.Metric
                        myMinMilli = 0.1
                    Case CEnumDefine.UnitType.Inch
                        myMinMilli = 0.025
                    Case CEnumDefine.UnitType.InchFraction
                        myMinMilli = 1.587
                End Select

            Case CEnumDefine.NumericType.FormAdjustMarginLoopMargin
                Select Case enmUnitType
                    Case CEnumDefine.UnitType.Metric
                        myMaxMilli = 50
                        myMinMilli = 0.1
                    Case CEnumDefine.UnitType.Inch
                        myMaxMilli = 49.9872
                        myMinMilli = 0.025
                    Case CEnumDefine.UnitType.InchFraction
                        myMaxMilli = 49.9872
                        myMinMilli = 1.587
                End Select

        End Select

        ' Transfrom the float value to integer value 
        CCalc.MilliMeterToCentMicroMeter(myMaxMilli, intMaxMicroMeter)
        CCalc.MilliMeterToCentMicroMeter(myMinMilli, intMinMicroMeter)

        GetRangeForInch(intMaxMicroMeter, intMinMicroMeter, Me.myMaxInch, Me.myMinInch)
        ' Computed for every unit type, because GetGUI passes these limits to FromInchFraction.
        GetRangeForInchFraction(intMaxMicroMeter, intMinMicroMeter, Me.myMaxInchFractionUp, Me.myMaxInchFractionDown, Me.myMinInchFractionUp, Me.myMinInchFractionDown)

        ' Set the GUI Control initial parameter with according value.
        With Me.numMetric
            ' Changing Maximum and Minimum pulls the current Value into the new range. On a later
            ' InitControl this can raise ValueChanged if SetData has already attached the
            ' handlers.
            .Maximum = CDec(Me.myMaxMilli)
            .Minimum = CDec(Me.myMinMilli)
            ' All spinners sit at the origin, which overrides the designer layout. Only one
            ' spinner, or the fraction pair, is visible for a given unit.
            .Top = 0
            .Left = 0
            .DecimalPlaces = 1
            .Increment = 0.1D
        End With

        With Me.numInch
            .Maximum = CDec(Me.myMaxInch)
            .Minimum = CDec(Me.myMinInch)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 4
            .Increment = 0.0001D
        End With

        With Me.numInchFractionUp
            .Maximum = CDec(Me.myMaxInchFractionUp)
            .Minimum = CDec(Me.myMinInchFractionUp)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 0
            .Increment = 1
        End With

        With Me.numInchFractionDown
            ' The numerator runs from 0 to 15 sixteenths, since 16 would be a whole inch. The
            ' designer Value of 16 is clamped to 15 here.
            .Maximum = 15
            .Minimum = 0
            .Top = Me.numInchFractionUp.Top
            ' Places the numerator 4 pixels to the right of the whole-inch spinner.
            .Left = Me.numInchFractionUp.Left + Me.numInchFractionUp.Width + 4
            .DecimalPlaces = 0
        End With


        Me.myItemName = Library.CResource.GetResource(strResource, "", "")

        ' Set the visible and text of this label according to different
        ' unit type
        Select Case Me.myUnitType
            Case CEnumDefine.UnitType.Metric
                Me.lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_Metric", "", "")
                Me.myUnit = Me.lblUnit.Text
                Me.numMetric.Visible = True
                Me.numInch.Visible = False
                Me.numInchFractionUp.Visible = False
                Me.numInchFractionDown.Visible = False
            Case CEnumDefine.UnitType.Inch
                Me.lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                Me.myUnit = Me.lblUnit.Text
                Me.numInch.Visible = True
                Me.numMetric.Visible = False
                Me.numInchFractionUp.Visible = False
                Me.numInchFractionDown.Visible = False
            Case CEnumDefine.UnitType.InchFraction
                Me.lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_InchFraction", "", "")
                ' In fraction mode the label shows the fraction text, while myUnit keeps the plain
                ' inch unit. GetText appends both.
                Me.myUnit = Library.CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                Me.numInchFractionUp.Visible = True
                Me.numInchFractionDown.Visible = True
                Me.numInch.Visible = False
                Me.numMetric.Visible = False
        End Select

        ' Create the value area that will on the label
        ' on the right side of GUI Control if the parameter is not null.
        ' It for a reason that, some place will not use the value area 
        ' text, so here can skip this thing to improvement the performance.
        If Not strAreaText Is Nothing Then

            ' Get the format which create the area text, this format 
            ' should include two value transform hole
            strInput = Library.CResource.GetResource("Useful_ValueArea", "", "")

            ' Format the string with value pass in.
            Select Case Me.myUnitType
                Case CEnumDefine.UnitType.Metric
                    strAreaText = strAreaText & " " & String.Format(strInput, CStr(myMinMilli), CStr(myMaxMilli))
                Case CEnumDefine.UnitType.Inch
                    ' CStr gives the current culture's separator and no fixed decimal count.
                    strAreaText = strAreaText & " " & String.Format(strInput, CStr(myMinInch), CStr(myMaxInch))
                Case CEnumDefine.UnitType.InchFraction

                    ' A zero part is omitted. For example, 2 and 0 give "2 " with a trailing
                    ' space, 0 and 5 give "5/16", and 0 and 0 give an empty string.
                    strMin = ""
                    If (myMinInchFractionUp <> 0) Then
                        strMin = CStr(myMinInchFractionUp) & " "
                    End If
                    If (myMinInchFractionDown <> 0) Then
                        strMin = strMin & CStr(myMinInchFractionDown) & "/16"
                    End If

                    strMax = ""
                    If (myMaxInchFractionUp <> 0) Then
                        strMax = CStr(myMaxInchFractionUp) & " "
                    End If
                    If (myMaxInchFractionDown <> 0) Then
                        strMax = strMax & CStr(myMaxInchFractionDown) & "/16"
                    End If
                    strAreaText = strAreaText & " " & String.Format(strInput, strMin, strMax)
            End Select

        End If

    End Sub

    ' =======================================================
    ' @Brief Calculate the max and min value in integral part 
    ' and fraction part. And pass two integer point to save 
    ' the values.
    ' @Param ByVal intMicroMeterMax As Integer
    ' The input centimicrometer of max value.
    ' @Param ByVal intMicroMeterMin As Integer
    ' The input centimicrometer of min value.
    ' @Param ByRef intMaxInchFractionUp As Integer
    ' The integral part of Max value.
    ' @Param ByRef intMaxInchFractionDown As Integer
    ' The Numerator part of Max value 
    ' @Param ByRef intMinInchFractionUp As Integer
    ' The integral part of Min value.
    ' @Param ByRef intMinInchFractionDown As Integer
    ' The Numerator part of Min value.
    ' =======================================================
    Private Sub GetRangeForInchFraction(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef intMaxInchFractionUp As Integer, ByRef intMaxInchFractionDown As Integer, ByRef intMinInchFractionUp As Integer, ByRef intMinInchFractionDown As Integer)

        Dim dblInchMax As Double
        Dim dblInchMin As Double
        Dim dblPrecition As Double = 1

        ' Here only calculate the integral part for the unit of inch
        ' cause the highest value to in inch fraction should be 16 the
        ' multipule of max integer part and the highest of the integer value
        ' only can four.

        ' Change the milliMeter to inch then fraction the value.
        CCalc.CentMicroMeterToInch(intMicroMeterMax, dblInchMax)
        CCalc.CentMicroMeterToInch(intMicroMeterMin, dblInchMin)
        ' 16 is the denominator, matching the numerator spinner range of 0 to 15 set in
        ' InitControl.
        CCalc.FloatToFraction(dblInchMax, 16, intMaxInchFractionUp, intMaxInchFractionDown)
        CCalc.FloatToFraction(dblInchMin, 16, intMinInchFractionUp, intMinInchFractionDown)

    End Sub

#Region "CodeFromCFormUtility"
    ' =======================================================
    ' @Brief Use to get the integral part of the number, which 
    ' can float variable with differents unit.
    ' @Param ByVal intMicroMeterMax As Integer
    ' Input integer milliMeter.
    ' @Param ByVal intMicroMeterMin As Integer
    ' Input integer milliMeter that uanable to convert.
    ' @Param ByRef dblMaxInch As Double
    ' The saved max value , must existed to save the value.
    ' @Param ByRef dblMinInch As Double
    ' The saved min value, must existed to save the value.
    ' =======================================================
    Private Sub GetRangeForInch(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, _
                                ByRef dblMaxInch As Double, ByRef dblMinInch As Double)

        ' This value used for just want to store the 3 integer in the decimal
        Dim dblPrecition As Double = Math.Pow(10, 3)
        Dim dblInchMax As Double
        Dim dblInchMin As Double

        ' Change the milliMeter to inch and make the highest part to 4. 
        ' Set and get the integral part for max min
        CCalc.CentMicroMeterToInch(intMicroMeterMax, dblInchMax)
        CCalc.CentMicroMeterToInch(intMicroMeterMin, dblInchMin)
        ' Truncated, not rounded, to three decimals, so the spinner maximum never exceeds the
        ' millimetre limit. For example, 11.69291 becomes 11.692.
        dblMaxInch = CDec(Fix(dblInchMax * dblPrecition) / dblPrecition)

        ' For the min value just shift to the bigger one
        If Fix(((dblInchMin * dblPrecition) / dblPrecition)) = dblInchMin Then
            dblMinInch = CDec(dblInchMin)
        Else
            dblMinInch = CDec(Fix(dblInchMin * dblPrecition + 1) / dblPrecition)
        End If
    End Sub
#End Region


    Private Sub numInch_KeyUp(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.ChangedInchValue()

    End Sub

    Private Sub numInchFraction_KeyUp(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.ChangedFractionInchValue()

    End Sub


    Private Sub numMetric_KeyUp(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.ChangedMetricValue()

    End Sub

    Private Sub numInch_ValueChanged(ByVal sender As Object, _
    ByVal e As System.EventArgs)
        Me.ChangedInchValue()

    End Sub

    Private Sub numInchFraction_ValueChanged(ByVal sender As Object, _
    ByVal e As System.EventArgs)
        Me.ChangedFractionInchValue()

    End Sub

    Private Sub numMetric_ValueChanged(ByVal sender As Object, _
    ByVal e As System.EventArgs)
        Me.ChangedMetricValue()

    End Sub


    Private Sub ChangedInchValue()
        ' The inch, fraction and metric paths all raise the same event without arguments, so
        ' listeners read the value back through GetGUI or GetData.
        RaiseEvent DataChanged(Me)
    End Sub

    Private Sub ChangedFractionInchValue()
        RaiseEvent DataChanged(Me)
    End Sub

    Private Sub ChangedMetricValue()
        RaiseEvent DataChanged(Me)
    End Sub


#Region "handler offered"
    Private Sub RemoveHandlerProcess()
        RemoveHandler Me.numMetric.ValueChanged, AddressOf Me.numMetric_ValueChanged
        RemoveHandler Me.numInch.ValueChanged, AddressOf Me.numInch_ValueChanged
        RemoveHandler Me.numInchFractionUp.ValueChanged, AddressOf Me.numInchFraction_ValueChanged
        RemoveHandler Me.numInchFractionDown.ValueChanged, AddressOf Me.numInchFraction_ValueChanged

    End Sub

    Private Sub AddHandlerProcess()
        ' Wires all four spinners, including the hidden ones, to the shared change path.
        AddHandler Me.numMetric.ValueChanged, AddressOf Me.numMetric_ValueChanged
        AddHandler Me.numInch.ValueChanged, AddressOf Me.numInch_ValueChanged
        AddHandler Me.numInchFractionUp.ValueChanged, AddressOf Me.numInchFraction_ValueChanged
        AddHandler Me.numInchFractionDown.ValueChanged, AddressOf Me.numInchFraction_ValueChanged

    End Sub

#End Region


End Class
End Namespace
