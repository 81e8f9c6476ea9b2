' Holds per-field edit state for track data. CTextBox keeps an equality flag and a check state for
' one text value. Its Compare blanks the edited string and clears the flag on the first mismatch
' with the list value, and its Move copies the edited string into the list string only when the
' check state is Checked. CTrackEditState gathers one state object for each track setting, mixing
' CTextBox, CCheckBox, CComboBox and the limit and box-limit groups, and exposes each through a
' property with no logic of its own.
Imports System.Windows.Forms

Namespace GUI.Setting.Authentication.Parameter
    '---------------------------------------------------------------------------------------------------------
    ' Purpose   :   Save edit state information for track data
    '
    ' Revision  :   1  2012/09/25
    '---------------------------------------------------------------------------------------------------------

    Public Class CTextBox

#Region "Member variables"
        ''' <summary>
        ''' Starts Unchecked, so Move copies nothing until a caller sets CheckState to Checked;
        ''' Indeterminate copies nothing either.
        ''' </summary>
        Private myCheckState As CheckState = CheckState.Unchecked
        ''' <summary>
        ''' Starts True and Compare can only turn it False; the Equals setter is the only way back
        ''' to True, for example before a new round of comparisons.
        ''' </summary>
        Private myEquals As Boolean = True
#End Region

#Region "Properties"
        Public Property CheckState() As CheckState
            Get
                Return myCheckState
            End Get
            Set(ByVal Value As CheckState)
                myCheckState = Value
            End Set
        End Property

        Public Property Equals() As Boolean
            Get
                Return myEquals
            End Get
            Set(ByVal Value As Boolean)
                myEquals = Value
            End Set
        End Property

        ''' <summary>
        ''' Reads the same field as Equals, so a field counts as enabled exactly while its compared
        ''' values have matched, and setting Equals changes this as well.
        ''' </summary>
        Public ReadOnly Property Enabled() As Boolean
            Get
                Return myEquals
            End Get
        End Property
#End Region

#Region "Method"

        Public Sub Compare(ByRef strEdit As String, ByVal strList As String)
            ' Once a mismatch has cleared myEquals, later calls return at once and leave strEdit
            ' alone, so one difference among several compared items sticks.
            If myEquals Then
                ' Example: edit "abc" against list "abd" differ, so the caller's edit string
                ' becomes "" through ByRef, and Equals and Enabled both turn False.
                If Not strList = strEdit Then
                    strEdit = ""
                    myEquals = False
                End If
            End If
        End Sub

        Public Sub Move(ByRef strEdit As String, ByRef strList As String)
            ' Only Checked copies. strList is ByRef, so the caller's list string is overwritten
            ' with the edit string, which is already blank if Compare found a mismatch.
            If myCheckState = CheckState.Checked Then
                strList = strEdit
            End If
        End Sub

#End Region
    End Class

    Public Class CTrackEditState

#Region "Member variables"
        ''' <summary>
        ''' Every state object is created here, so each property returns a ready instance unless a
        ''' caller assigns Nothing; each setter replaces the whole object along with any state it
        ''' held.
        ''' </summary>
        Private myPasswordText As New CTextBox
        Private myTrackInfoText As New CTextBox
        Private myColorEnabledCheck As New CCheckBox
        Private myBwEnabledCheck As New CCheckBox
        Private myColorSendEnabledCheck As New CCheckBox
        ''' <summary>
        ''' CLimitSetting carries its own Compare, Move and Execute flags, so this class only holds
        ''' it and callers drive it through LimitSetting.
        ''' </summary>
        Private myLimitSetting As New CLimitSetting
        Private myBoxLimitSetting As New CBoxLimitSetting
        Private myAccountStop As New CCheckBox

        ' for [Copy Custom Pattern]
        Private myCopyCustomPatternEnable As New CCheckBox
        ''' <summary>
        ''' Each custom pattern has an enable check and a separate combo, kept as independent
        ''' objects that are compared and moved on their own.
        ''' </summary>
        Private myScanCustomPatternEnable As New CCheckBox
        Private myCopyCustomPattern As New CComboBox
        Private myScanCustomPattern As New CComboBox

        ' for [Restriction Mode]
        Private myCopyEnabledCheck As New CComboBox
        ''' <summary>
        ''' These restriction-mode entries are CComboBox objects despite their names, so their
        ''' properties take and return CComboBox, not CCheckBox.
        ''' </summary>
        Private myScanEnabledCheck As New CComboBox
        Private myFaxEnabledCheck As New CComboBox
        Private myPrintEnabledCheck As New CComboBox
        Private myPrintSendEnabledCheck As New CComboBox

#End Region

#Region "Properties"
        Public Property PasswordText() As CTextBox
            Get
                Return myPasswordText
            End Get
            Set(ByVal Value As CTextBox)
                myPasswordText = Value
            End Set
        End Property

        Public Property TrackInfoText() As CTextBox
            Get
                Return myTrackInfoText
            End Get
            Set(ByVal Value As CTextBox)
                myTrackInfoText = Value
            End Set
        End Property

        Public Property ColorEnabledCheck() As CCheckBox
            Get
                Return myColorEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myColorEnabledCheck = Value
            End Set
        End Property

        Public Property BwEnabledCheck() As CCheckBox
            Get
                Return myBwEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myBwEnabledCheck = Value
            End Set
        End Property

        Public Property ColorSendEnabledCheck() As CCheckBox
            Get
                Return myColorSendEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myColorSendEnabledCheck = Value
            End Set
        End Property

        Public Property LimitSetting() As CLimitSetting
            Get
                Return myLimitSetting
            End Get
            Set(ByVal Value As CLimitSetting)
                myLimitSetting = Value
            End Set
        End Property

        Public Property BoxLimitSetting() As CBoxLimitSetting
            Get
                Return myBoxLimitSetting
            End Get
            Set(ByVal Value As CBoxLimitSetting)
                myBoxLimitSetting = Value
            End Set
        End Property

        Public Property AccountStopSetting() As CCheckBox
            Get
                Return myAccountStop
            End Get
            Set(ByVal Value As CCheckBox)
                myAccountStop = Value
            End Set
        End Property

        Public Property CopyCustomPatternEnable() As CCheckBox
            Get
                Return myCopyCustomPatternEnable
            End Get
            Set(ByVal value As CCheckBox)
                myCopyCustomPatternEnable = value
            End Set
        End Property

        Public Property ScanCustomPatternEnable() As CCheckBox
            Get
                Return myScanCustomPatternEnable
            End Get
            Set(ByVal value As CCheckBox)
                myScanCustomPatternEnable = value
            End Set
        End Property

        Public Property CopyCustomPattern() As CComboBox
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal value As CComboBox)
                myCopyCustomPattern = value
            End Set
        End Property

        Public Property ScanCustomPattern() As CComboBox
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal value As CComboBox)
                myScanCustomPattern = value
            End Set
        End Property
        Public Property CopyEnabledCheck() As CComboBox
            Get
                Return myCopyEnabledCheck
            End Get
            Set(ByVal Value As CComboBox)
                myCopyEnabledCheck = Value
            End Set
        End Property

        Public Property ScanEnabledCheck() As CComboBox
            Get
                Return myScanEnabledCheck
            End Get
            Set(ByVal Value As CComboBox)
                myScanEnabledCheck = Value
            End Set
        End Property

        Public Property FaxEnabledCheck() As CComboBox
            Get
                Return myFaxEnabledCheck
            End Get
            Set(ByVal Value As CComboBox)
                myFaxEnabledCheck = Value
            End Set
        End Property

        Public Property PrintEnabledCheck() As CComboBox
            Get
                Return myPrintEnabledCheck
            End Get
            Set(ByVal Value As CComboBox)
                myPrintEnabledCheck = Value
            End Set
        End Property

        Public Property PrintSendEnabledCheck() As CComboBox
            Get
                Return myPrintSendEnabledCheck
            End Get
            Set(ByVal Value As CComboBox)
                myPrintSendEnabledCheck = Value
            End Set
        End Property
#End Region
    End Class

End Namespace
