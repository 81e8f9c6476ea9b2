' Holds the permanent copy settings as one mutable data object: twelve string values and one
' nested parameter object. Strings start empty and the nested object starts as a fresh instance,
' so Copy and Equals can run on a new instance without any setup. Copy and the Equals overload
' each go through the same thirteen properties in declaration order. The two lists, the fields and
' the properties have to be kept in step whenever a setting is added.
Namespace AdminSetting.Permanent
    Public Class CCopySetting

#Region "#Private Field Area"

        ''' <summary>
        ''' Every string setting is stored as text with no parsing or range check; whatever a caller
        ''' assigns is kept and later compared as text.
        ''' </summary>
        Private myAutoSort As String = ""
        Private myMagnification As String = ""
        Private myA6WithPaostCard As String = ""
        Private mySmallSizeCopy As String = ""
        Private myAutoBooklet As String = ""
        Private myInterSheetTray As String = ""
        Private myPriorityBrankSheetTray As String = ""
        ''' <summary>
        ''' The only nested member. Copy and Equals call into it without a check, so it must stay
        ''' non-Nothing.
        ''' </summary>
        Private myAmsSelect As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CAmsSelect
        Private myForceTraySelect As String = ""
        Private myReversePaper As String = ""
        Private myPlatenCopyDirection As String = ""
        ''' <summary>
        ''' Held as text like the rest, so Equals compares it character by character: "1.0" and "1"
        ''' are different values here even if they stand for the same number.
        ''' </summary>
        Private myValidDigitShiftValue As String = ""
        Private myThreeFoldingSide As String = ""

#End Region

#Region "#Property Area"

        Public Property AutoSort() As String
            Get
                Return myAutoSort
            End Get
            Set(ByVal Value As String)
                myAutoSort = Value
            End Set
        End Property

        Public Property Magnification() As String
            Get
                Return myMagnification
            End Get
            Set(ByVal Value As String)
                myMagnification = Value
            End Set
        End Property

        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(ByVal Value As String)
                myA6WithPaostCard = Value
            End Set
        End Property

        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(ByVal Value As String)
                mySmallSizeCopy = Value
            End Set
        End Property

        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal Value As String)
                myAutoBooklet = Value
            End Set
        End Property

        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal Value As String)
                myInterSheetTray = Value
            End Set
        End Property

        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal Value As String)
                myPriorityBrankSheetTray = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter keeps the given reference, so the caller and this object share the same
        ''' AmsSelect until one of them replaces it.
        ''' </summary>
        Public Property AmsSelect() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CAmsSelect
            Get
                Return myAmsSelect
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CAmsSelect)
                myAmsSelect = Value
            End Set
        End Property

        Public Property ForceTraySelect() As String
            Get
                Return myForceTraySelect
            End Get
            Set(ByVal Value As String)
                myForceTraySelect = Value
            End Set
        End Property

        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal Value As String)
                myReversePaper = Value
            End Set
        End Property

        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(ByVal Value As String)
                myPlatenCopyDirection = Value
            End Set
        End Property

        Public Property ValidDigitShiftValue() As String
            Get
                Return myValidDigitShiftValue
            End Get
            Set(ByVal Value As String)
                myValidDigitShiftValue = Value
            End Set
        End Property

        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(ByVal Value As String)
                myThreeFoldingSide = Value
            End Set
        End Property

#End Region

#Region "#Function Area"

        ''' <summary>
        ''' Returns a new CCopySetting. Its strings are assigned directly, since .NET strings are
        ''' immutable and cannot be changed through either object, and its AmsSelect comes from that
        ''' object's own Copy method.
        ''' </summary>
        Public Function Copy() As CCopySetting
            Dim objTarget As New CCopySetting()
            With objTarget
                .AutoSort = Me.AutoSort
                .Magnification = Me.Magnification
                .A6WithPaostCard = Me.A6WithPaostCard
                .SmallSizeCopy = Me.SmallSizeCopy
                .AutoBooklet = Me.AutoBooklet
                .InterSheetTray = Me.InterSheetTray
                .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
                ' The one member that is copied through a call rather than assigned; this throws
                ' if AmsSelect has been set to Nothing.
                .AmsSelect = Me.AmsSelect.Copy()
                .ForceTraySelect = Me.ForceTraySelect
                .ReversePaper = Me.ReversePaper
                .PlatenCopyDirection = Me.PlatenCopyDirection
                .ValidDigitShiftValue = Me.ValidDigitShiftValue
                .ThreeFoldingSide = Me.ThreeFoldingSide

            End With

            Return objTarget
        End Function

        ''' <summary>
        ''' An overload taking CCopySetting, not an override of Object.Equals, so code holding the
        ''' object as Object gets reference comparison instead. The argument must not be Nothing,
        ''' since its properties are read directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean

            ' Checks run in declaration order and stop at the first difference. For two objects
            ' that differ only in ThreeFoldingSide, all twelve earlier checks pass before the last
            ' one returns False.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, and it throws when the value on
                ' this side is Nothing; an empty string equals only another empty string.
                If Not (Me.AutoSort.Equals(.AutoSort)) Then
                    Return False
                End If
                If Not (Me.Magnification.Equals(.Magnification)) Then
                    Return False
                End If
                If Not (Me.A6WithPaostCard.Equals(.A6WithPaostCard)) Then
                    Return False
                End If
                If Not (Me.SmallSizeCopy.Equals(.SmallSizeCopy)) Then
                    Return False
                End If
                If Not (Me.AutoBooklet.Equals(.AutoBooklet)) Then
                    Return False
                End If
                If Not (Me.InterSheetTray.Equals(.InterSheetTray)) Then
                    Return False
                End If
                If Not (Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray)) Then
                    Return False
                End If
                ' Whether two AmsSelect objects match is decided by that type's own Equals.
                If Not (Me.AmsSelect.Equals(.AmsSelect)) Then
                    Return False
                End If
                If Not (Me.ForceTraySelect.Equals(.ForceTraySelect)) Then
                    Return False
                End If
                If Not (Me.ReversePaper.Equals(.ReversePaper)) Then
                    Return False
                End If
                If Not (Me.PlatenCopyDirection.Equals(.PlatenCopyDirection)) Then
                    Return False
                End If
                If Not (Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue)) Then
                    Return False
                End If
                If Not (Me.ThreeFoldingSide.Equals(.ThreeFoldingSide)) Then
                    Return False
                End If
            End With
            ' True only after all thirteen settings matched.
            Return True
        End Function

#End Region

    End Class
End Namespace
