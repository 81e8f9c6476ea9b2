' Shared validation routines built on the Is* helpers inherited from Checker; each records its
' outcome on the CDefineItem it is given and also returns it. DoCheck runs a fixed sequence of
' stages: required check, an early pass for empty input, length (counted in UTF-8 bytes for
' "bytestring"), numeric form, type range, min and max value, enumeration, and pattern. It stops
' at the first stage that fails, setting ErrorStatus and IsError. DoRegexCheck applies one
' caller-given pattern. CValidator reads ErrorStatus and ErrorFormatPatternValue back from the
' item after each call.
Imports System
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

Namespace DataCheck

''' <summary>
''' Common Class : Check
''' Check ErrorStatus for CimportBook2 Error List
''' </summary>
Public Class CommonCheck
    Inherits Checker

    ''' <summary>
    ''' The single pattern is wrapped in a one-element list so that the same IsPatternMatch and
    ''' setPatternUnMatch used for an item's own patterns can be reused; IsError is not cleared
    ''' here, so the caller must reset it.
    ''' </summary>
    Public Shared Function DoRegexCheck(ByVal strValue As String, ByVal _FormatPattern As String, ByVal objDefineItem As CDefineItem) As Boolean
        Dim oFormatPattern As New ArrayList
        oFormatPattern.Add(_FormatPattern)

        ' ErrorStatus is only written on failure; a pass leaves the previous status in place.
        If Not IsPatternMatch(strValue, oFormatPattern) Then
            objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.FormatPattern
            setPatternUnMatch(objDefineItem, strValue, oFormatPattern)
            objDefineItem.IsError = True
            Return (False)
        End If

        Return (True)
    End Function

    ''' <summary>
    ''' Value Check [ true = fit / false = unfit ]
    ''' </summary>
    ''' <param name="strValue">check value</param>
    ''' <param name="objDefineItem">My xsd define data instance</param>
    ''' <returns>true / false</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''     [ fit ]
    '''         or
    '''     [ unfit ] set ErrorStatus = ERR_STATUS
    '''     [ nowork ] set ErrorStatus = ERR_STATUS.NoWork
    ''' </history>
    Public Shared Function DoCheck(ByVal strValue As String, ByVal objDefineItem As CDefineItem) As Boolean
        With objDefineItem
            'Error Flg Reset
            .IsError = False
            ' ErrorStatus is not reset here, so callers must rely on the Boolean result and not on
            ' the status.
            objDefineItem.ErrorFormatPatternValue = ""

            ' An item with ItemCheck off skips every stage and always passes, even for an empty
            ' value that would fail as required.
            If .ItemCheck = False Then
                Return (True)
            End If

            ' The required check comes before the empty-input test, so an empty value for a
            ' required item fails as Necessary instead of passing.
            If Not IsNecessary(strValue, .Necessary) Then
                objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.Necessary
                .IsError = True
                Return (False)
            End If

            ' If not nescessary and not input = normal then parameter recurn TRUE
            ' Bug ER-0023 fix
            ' Add check , _DefaultValue = ""
            If strValue = "" Then
                ' An optional empty value passes at once, skipping the length, numeric, range,
                ' enumeration and pattern stages; for example, "" for an optional "long" item
                ' passes.
                Return (True)
            End If

            '++++ UTF8 2007.02.15 ++++
            Select Case .TypeName
                ' For "bytestring", MinLength and MaxLength are compared against the UTF-8 byte
                ' count, so multibyte characters use up more of the limit.
                Case "bytestring"
                    If Not IsMinLengthUTF8(strValue, .MinLength) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.MinLength
                        .IsError = True
                        Return (False)
                    End If
                    If Not IsMaxLengthUTF8(strValue, .MaxLength) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.MaxLength
                        .IsError = True
                        Return (False)
                    End If

                ' Every other type name, including ones no later stage names, gets the plain
                ' length check.
                Case Else
                    If Not IsMinLength(strValue, .MinLength) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.MinLength
                        .IsError = True
                        Return (False)
                    End If
                    If Not IsMaxLength(strValue, .MaxLength) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.MaxLength
                        .IsError = True
                        Return (False)
                    End If

            End Select
            '---- UTF8 2007.02.15 ----

            Select Case .TypeName
                'up to V7.8
                Case "string"
                ' Empty Case bodies mean no numeric-form check for these types in this stage;
                ' float, double and decimal are only parsed by the type stage below.
                Case "boolean"
                Case "float", "double", "decimal"
                Case "byte", "short", "long"

                    ' Signed integer types must pass IsNegativeNumber, which is why a value
                    ' failing both this stage and the type stage is reported only as Numeric.
                    If IsNegativeNumber(strValue) = False Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.Numeric
                        .IsError = True
                        Return (False)
                    End If

                ' Unsigned types use IsNumber here, and their range is checked by
                ' IsType_UnsignedShort and IsType_UnsignedLong below.
                Case "unsignedShort", "unsignedLong"
                    If Not IsNumber(strValue) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.Numeric
                        .IsError = True
                        Return (False)
                    End If
            End Select

            ' Each numeric type is tested by its own IsType_ helper; string, boolean and unknown
            ' type names pass through this stage unchanged.
            Select Case .TypeName
                'up to V7.8
                Case "string"
                Case "boolean"
                Case "byte"
                    If Not IsType_Byte(strValue) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.Type
                        .IsError = True
                        Return (False)
                    End If
                Case "short"
                    If Not IsType_Short(strValue) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.Type
                        .IsError = True
                        Return (False)
                    End If

                Case "unsignedShort"
                    If Not IsType_UnsignedShort(strValue) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.Type
                        .IsError = True
                        Return (False)
                    End If
                Case "long"
                    If Not IsType_Long(strValue) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.Type
                        .IsError = True
                        Return (False)
                    End If
                Case "unsignedLong"
                    If Not IsType_UnsignedLong(strValue) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.Type
                        .IsError = True
                        Return (False)
                    End If
                Case "float"
                    If Not IsType_Float(strValue) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.Type
                        .IsError = True
                        Return (False)
                    End If
                Case "double"
                    If Not IsType_Double(strValue) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.Type
                        .IsError = True
                        Return (False)
                    End If
                Case "decimal"
                    If Not IsType_Decimal(strValue) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.Type
                        .IsError = True
                        Return (False)
                    End If
            End Select

            Select Case .TypeName
                'up to V7.8
                'MinValueMaxValue ISSUE
                Case "string"
                Case "boolean"
                Case "byte", "short", "long", "float", "double", "decimal", "unsignedShort", "unsignedLong"
                    ' All numeric types compare against .Min and .Max through the decimal helpers,
                    ' so the same bound rule applies to integers and to floating-point values.
                    If Not IsMinDecimal(strValue, .Min) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.MinValue
                        .IsError = True
                        Return (False)
                    End If

                    ' ER-0370 ER-0371 fix
                    If Not IsMaxDecimal(strValue, .Max) Then
                        objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.MaxValue
                        .IsError = True
                        Return (False)
                    End If
            End Select

            'up to V7.8
            If Not IsEnumMatch(strValue, .EnumValue) Then
                objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.EnumValue
                .IsError = True
                Return (False)
            End If

            ' pattern_match check
            If Not IsPatternMatch(strValue, .FormatPattern) Then
                objDefineItem.ErrorStatus = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS.FormatPattern
                ' Records the unmatched detail on the item, and CValidator hands it to callers as
                ' outErrorValue.
                setPatternUnMatch(objDefineItem, strValue, .FormatPattern)
                .IsError = True
                Return (False)
            End If

        End With

        ' Reached only when every stage passed; IsError stays False from the reset at the top.
        Return (True)
    End Function

End Class
End Namespace
