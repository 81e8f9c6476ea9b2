' Holds copy settings as strings plus one nested CAmsSelect, with Copy to build a separate
' instance and Equals to compare field by field. Nothing is parsed or validated here; each
' property keeps whatever text it is given. Copy and Equals cover the same thirteen properties in
' declaration order, so a new property must be added to both.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CCopySetting

#Region " Properties "

        ''' <summary>
        ''' Every string starts as "" rather than Nothing, which lets Equals call instance Equals on
        ''' a new instance. The setters accept Nothing, and Equals then throws when it reaches that
        ''' property on Me's side.
        ''' </summary>
        Private myAutoSort As String = ""

        Public Property AutoSort() As String
            Get
                Return myAutoSort
            End Get
            Set(ByVal value As String)
                myAutoSort = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, and Equals compares the raw strings, so "100" and "100.0" count as
        ''' different values.
        ''' </summary>
        Private myMagnification As String = ""

        Public Property Magnification() As String
            Get
                Return myMagnification
            End Get
            Set(ByVal value As String)
                myMagnification = value
            End Set
        End Property

        Private myA6WithPaostCard As String = ""

        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(ByVal value As String)
                myA6WithPaostCard = value
            End Set
        End Property

        Private mySmallSizeCopy As String = ""

        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(ByVal value As String)
                mySmallSizeCopy = value
            End Set
        End Property

        Private myAutoBooklet As String = ""

        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal value As String)
                myAutoBooklet = value
            End Set
        End Property

        Private myInterSheetTray As String = ""

        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal value As String)
                myInterSheetTray = value
            End Set
        End Property

        Private myPriorityBrankSheetTray As String = ""

        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal value As String)
                myPriorityBrankSheetTray = value
            End Set
        End Property

        ''' <summary>
        ''' The only reference-type member besides the strings. Copy and Equals call CAmsSelect's
        ''' own methods, so it must stay non-Nothing.
        ''' </summary>
        Private myAmsSelect As New CAmsSelect

        Public Property AmsSelect() As CAmsSelect
            Get
                Return myAmsSelect
            End Get
            Set(ByVal value As CAmsSelect)
                myAmsSelect = value
            End Set
        End Property

        Private myForceTraySelect As String = ""

        Public Property ForceTraySelect() As String
            Get
                Return myForceTraySelect
            End Get
            Set(ByVal value As String)
                myForceTraySelect = value
            End Set
        End Property

        Private myReversePaper As String = ""

        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal value As String)
                myReversePaper = value
            End Set
        End Property

        Private myPlatenCopyDirection As String = ""

        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(ByVal value As String)
                myPlatenCopyDirection = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text like the rest, with no range or format check when it is assigned.
        ''' </summary>
        Private myValidDigitShiftValue As String = ""
        ''' <summary>
        ''' 桁送り補正値
        ''' </summary>
        Public Property ValidDigitShiftValue() As String
            Get
                Return myValidDigitShiftValue
            End Get
            Set(ByVal value As String)
                myValidDigitShiftValue = value
            End Set
        End Property

        Private myThreeFoldingSide As String = ""
        ''' <summary>
        ''' 3つ折り面
        ''' </summary>
        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(ByVal value As String)
                myThreeFoldingSide = value
            End Set
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' copy itself
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>copy itself</remarks>
        Public Function Copy() As CCopySetting

            ' Strings are assigned directly because .NET strings are immutable, so sharing them
            ' cannot carry later changes across. Only AmsSelect needs its own Copy.
            Dim objInfo As New CCopySetting

            objInfo.AutoSort = Me.AutoSort
            objInfo.Magnification = Me.Magnification
            objInfo.A6WithPaostCard = Me.A6WithPaostCard
            objInfo.SmallSizeCopy = Me.SmallSizeCopy
            objInfo.AutoBooklet = Me.AutoBooklet
            objInfo.InterSheetTray = Me.InterSheetTray
            objInfo.PriorityBrankSheetTray = Me.PriorityBrankSheetTray
            objInfo.AmsSelect = Me.AmsSelect.Copy
            objInfo.ForceTraySelect = Me.ForceTraySelect
            objInfo.ReversePaper = Me.ReversePaper
            objInfo.PlatenCopyDirection = Me.PlatenCopyDirection
            ' Copied as text with no conversion, so its exact spelling is kept.
            objInfo.ValidDigitShiftValue = Me.ValidDigitShiftValue
            objInfo.ThreeFoldingSide = Me.ThreeFoldingSide

            Return objInfo

        End Function

        ''' <summary>
        ''' judge whether calling instance has same values as passed instance
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True  : have same values
        ''' False : have different value</returns>
        ''' <remarks>judge equality of values</remarks>
        Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean

            ' objInfo must not be Nothing. A Nothing string on objInfo's side gives False, because
            ' String.Equals returns False for a Nothing argument, while a Nothing on Me's side
            ' throws. Comparisons are ordinal and case-sensitive and stop at the first mismatch.
            With objInfo

                If Me.AutoSort.Equals(.AutoSort) = False Then
                    Return False
                End If

                If Me.Magnification.Equals(.Magnification) = False Then
                    Return False
                End If

                If Me.A6WithPaostCard.Equals(.A6WithPaostCard) = False Then
                    Return False
                End If

                If Me.SmallSizeCopy.Equals(.SmallSizeCopy) = False Then
                    Return False
                End If

                If Me.AutoBooklet.Equals(.AutoBooklet) = False Then
                    Return False
                End If

                If Me.InterSheetTray.Equals(.InterSheetTray) = False Then
                    Return False
                End If

                If Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) = False Then
                    Return False
                End If

                ' CAmsSelect's own Equals overload decides whether the nested selections match.
                If Me.AmsSelect.Equals(.AmsSelect) = False Then
                    Return False
                End If

                If Me.ForceTraySelect.Equals(.ForceTraySelect) = False Then
                    Return False
                End If

                If Me.ReversePaper.Equals(.ReversePaper) = False Then
                    Return False
                End If

                If Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) = False Then
                    Return False
                End If

                If Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) = False Then
                    Return False
                End If

                If Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) = False Then
                    Return False
                End If

            End With
            ' Reached only when all thirteen properties matched.
            Return True

        End Function

#End Region

    End Class


End Namespace
