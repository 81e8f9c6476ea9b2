' Holds one program's settings as strings, mostly choice words such as "Yes"/"No", in a
' transmission group and a scan group, plus a list of abbreviated entries with a companion
' Hashtable. The constructor calls SetDefault with Nothing. Copy builds a fresh default object and
' then has CopyToObject overwrite it field by field, rebuilding the Hashtable from the list.
' Equals compares fields in a fixed order and returns at the first difference. Boolean checkbox
' properties and string *Value properties map between the stored strings and other forms;
' TwoSidedTxEnabled shares OriginalBind between its getter and setter, so their call order
' matters.
Option Explicit On 
Option Strict On
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace ABU.Data.Info.Parameter
    Public Class CProgramInfo


#Region "==== Member ===="

        ' ********************************
        ' Program
        ' ********************************

        Public ProgramNo As String
        ''' <summary>
        ''' SetDefault sets this to "Off", and TSISelectValue both reads it, to decide whether
        ''' TSISelect is reported, and writes it as "Off" or "On".
        ''' </summary>
        Public TSI As String
        ''' <summary>選択項目は"Text", "Text Photo", "Photo", "Dot Matrix", "Dot Matrix Photo", "Map"</summary>
        Private ImageQuality As String
        ''' <summary>選択項目は"Light Density", "Normal Density", "Dark Density"</summary>
        Public Contrast As String
        ''' <summary>選択項目は"No", "Yes"。</summary>
        Public RealTime As String
        ''' <summary>選択項目は"No Press", "Press".</summary>
        Public TXMarker As String
        ''' <summary>選択項目は"Default", "Custom", "OFF"。</summary>
        Public TXReport As String
        ''' <summary>選択項目は"No", "Yes"。</summary>
        Public PassWordTX As String
        Public Reduction As String
        ''' <summary>選択項目は"No", "Yes"。</summary>
        Public TwoInOne As String
        ''' <summary>選択項目は"No", "Long Tablet", "Tablet".</summary>
        Public TwoSidedTx As String
        ''' <summary>選択項目は"No", "Yes"。</summary>
        Public DestInsert As String
        ''' <summary>選択項目は"No", "Yes"。</summary>
        Public PriorityTX As String
        ''' <summary>選択項目は"Tx", "Broadcast Send".</summary>
        Public ProgramType As String
        ''' <summary>選択項目は"0000" to "9999".</summary>
        Public ConfTXPassWord As String
        ''' <summary>選択項目は"000" to "999".</summary>
        Public ConfMailNumber As String
        ''' <summary>選択項目は"No", "Yes"。</summary>
        Public TimerSet As String
        ''' <summary>
        ''' SetDefault leaves this empty. Equals and CopyToObject treat it as a separate field that
        ''' is not tied to TimerSet.
        ''' </summary>
        Public TimerSetValue As String
        Public Interval As String
        ''' <summary>選択項目は"No", "Yes"。</summary>
        Public RemoteCopy As String
        ''' <summary>選択項目は"2" to "5"</summary>
        Public RemoteCopyCount As String
        ''' <summary>選択項目は"No", "Yes"。</summary>
        Public ConfTX As String

        ' ********************************
        ' PC-Scan
        ' ********************************

        ''' <summary>選択項目は"No", "Yes"。</summary>
        Public AutoSet As String
        ''' <summary>選択項目はAutoSetに依存します。</summary>
        Public ComSize As String
        Public OneTouchForReply As String
        Public OneTouchForEmail As String
        Public SubjectSelect As String
        Public TSISelect As String
        ''' <summary>選択項目は"No", "Yes"。</summary>
        Public RotationTX As String
        Public FileNameToEmail As String
        ''' <summary>選択項目は"Default", "Custom", "Off"。</summary>
        Public MultiAddress As String
        ''' <summary>
        ''' CopyToObject copies this, but Equals does not compare it, so two objects that differ
        ''' only here count as equal.
        ''' </summary>
        Public OriginalDirection As String
        ''' <summary>
        ''' Equals also skips this field. The TwoSidedTxEnabled getter overwrites it and the setter
        ''' reads it back, so it holds the last binding choice that was seen.
        ''' </summary>
        Public OriginalBind As String
        Public LanguageSelectedLCD As String
        Public LanguageSelectedTSI As String
        Public LanguageSelectedCOM As String

        ''' <summary>
        ''' SetDefault does not reset these two counters, CopyToObject does not copy them and Equals
        ''' does not compare them; a new object starts them at 0.
        ''' </summary>
        Public SelectAbbrCount As Integer
        Public SelectG3Count As Integer
        ''' <summary>
        ''' Equals compares the scan-output fields from here to PageDivision last, after the
        ''' abbreviation list.
        ''' </summary>
        Public ColorMode As String
        Public Preparation As String
        Public Resolution As String
        Public FileFormat As String
        Public PageDivision As String

        ''' <summary>
        ''' XmlIgnore makes XmlSerializer skip this array and the Hashtable below. Entries must be
        ''' numeric strings, because CopyToObject converts each one with CInt. Nothing means no
        ''' list, and Equals treats Nothing as different from an empty array.
        ''' </summary>
        <XmlIgnore()> Public SelectedAbbrList() As String
        ''' <summary>
        ''' Each list entry is a key whose value is its CInt form. CopyToObject rebuilds this table
        ''' from SelectedAbbrList, and Equals never reads it.
        ''' </summary>
        <XmlIgnore()> Public SelectedAbbrListHash As Hashtable

#End Region

#Region "==== Constructor ===="
        ''' <summary>
        ''' Passing Nothing makes TXMarker fall back to "No Press" instead of a device default.
        ''' </summary>
        Public Sub New()
            Me.SetDefault(Nothing)
        End Sub
#End Region

#Region "==== Default ===="
        ''' <summary>
        ''' Resets the settings to fixed defaults; TXMarker is the only one that depends on the
        ''' device object, through its GetDefaultTXMarker. ProgramNo, SelectAbbrCount and
        ''' SelectG3Count are not touched, so calling this on an existing object keeps their values.
        ''' </summary>
        Public Sub SetDefault(ByVal objABUDeviceInformation As CABUDeviceInformation)
            Me.TSI = "Off"
            Me.ImageQuality = "Text"
            Me.Contrast = "Normal Density"
            Me.RealTime = "No"
            If objABUDeviceInformation Is Nothing Then
                Me.TXMarker = "No Press"
            Else
                Me.TXMarker = objABUDeviceInformation.GetDefaultTXMarker
            End If
            Me.TXReport = "Default"
            Me.PassWordTX = "No"
            Me.Reduction = "No"
            Me.TwoInOne = "No"
            Me.TwoSidedTx = "No"
            Me.DestInsert = "No"
            Me.PriorityTX = "No"
            Me.ProgramType = "Tx"
            Me.ConfTXPassWord = "0000"
            Me.ConfMailNumber = "000"
            ' This is empty rather than "No". TimerSetEnabled therefore reads False, yet Equals
            ' sees this object as different from one whose checkbox was set to "No".
            Me.TimerSet = ""
            Me.TimerSetValue = ""
            Me.Interval = ""
            Me.RemoteCopy = "No"
            Me.RemoteCopyCount = "2"
            Me.ConfTX = "No"

            Me.AutoSet = "No"
            ' An empty ComSize makes AutoSetValue report "Yes", even though AutoSet was just set
            ' to "No".
            Me.ComSize = ""
            Me.OneTouchForReply = ""
            Me.OneTouchForEmail = ""
            Me.SubjectSelect = "Off"
            Me.TSISelect = "Off"
            Me.RotationTX = "No"
            Me.FileNameToEmail = ""
            Me.MultiAddress = "Default"
            Me.OriginalDirection = ""
            ' Until the TwoSidedTxEnabled getter runs, OriginalBind stays empty, so setting
            ' TwoSidedTxEnabled to True first stores "" in TwoSidedTx.
            Me.OriginalBind = ""
            Me.LanguageSelectedLCD = "Japanese"
            Me.LanguageSelectedTSI = "Japanese"
            Me.LanguageSelectedCOM = "Japanese"
            ' Clearing the list and creating a new empty Hashtable makes the two start out
            ' consistent.
            Me.SelectedAbbrList = Nothing
            Me.SelectedAbbrListHash = New System.Collections.Hashtable
            Me.ColorMode = "Black and White"
            Me.Preparation = "Auto"
            Me.Resolution = "200dpi"
            Me.FileFormat = "PDF"
            Me.PageDivision = "No"
        End Sub
#End Region

#Region "==== Function ===="
        ' comparison
        ' validation
        ' align

        Public Function Equals(ByVal oProgram As CProgramInfo) As Boolean
            ' oProgram must not be Nothing, because every member access goes through it. Strings
            ' are compared with VB's = and <>, under which Nothing and "" are equal.
            ' OriginalDirection, OriginalBind, the two counters and the Hashtable are not
            ' compared.
            With oProgram
                If Me.ProgramNo <> .ProgramNo Then
                    Return False
                ElseIf Me.TSI <> .TSI Then
                    Return False
                ElseIf Me.ImageQuality <> .ImageQuality Then
                    Return False
                ElseIf Me.Contrast <> .Contrast Then
                    Return False
                ElseIf Me.RealTime <> .RealTime Then
                    Return False
                ElseIf Me.TXMarker <> .TXMarker Then
                    Return False
                ElseIf Me.TXReport <> .TXReport Then
                    Return False
                ElseIf Me.PassWordTX <> .PassWordTX Then
                    Return False
                ElseIf Me.Reduction <> .Reduction Then
                    Return False
                ElseIf Me.TwoInOne <> .TwoInOne Then
                    Return False
                ElseIf Me.TwoSidedTx <> .TwoSidedTx Then
                    Return False
                ElseIf Me.DestInsert <> .DestInsert Then
                    Return False
                ElseIf Me.PriorityTX <> .PriorityTX Then
                    Return False
                ElseIf Me.ProgramType <> .ProgramType Then
                    Return False
                ElseIf Me.ConfTXPassWord <> .ConfTXPassWord Then
                    Return False
                ElseIf Me.ConfMailNumber <> .ConfMailNumber Then
                    Return False
                ElseIf Me.TimerSet <> .TimerSet Then
                    Return False
                ElseIf Me.TimerSetValue <> .TimerSetValue Then
                    Return False
                ElseIf Me.Interval <> .Interval Then
                    Return False
                ElseIf Me.RemoteCopy <> .RemoteCopy Then
                    Return False
                ElseIf Me.RemoteCopyCount <> .RemoteCopyCount Then
                    Return False
                ElseIf Me.ConfTX <> .ConfTX Then
                    Return False
                ElseIf Me.AutoSet <> .AutoSet Then
                    Return False
                ElseIf Me.ComSize <> .ComSize Then
                    Return False
                ElseIf Me.OneTouchForReply <> .OneTouchForReply Then
                    Return False
                ElseIf Me.OneTouchForEmail <> .OneTouchForEmail Then
                    Return False
                ElseIf Me.SubjectSelect <> .SubjectSelect Then
                    Return False
                ElseIf Me.TSISelect <> .TSISelect Then
                    Return False
                ElseIf Me.RotationTX <> .RotationTX Then
                    Return False
                ElseIf Me.FileNameToEmail <> .FileNameToEmail Then
                    Return False
                ElseIf Me.MultiAddress <> .MultiAddress Then
                    Return False
                ElseIf Me.LanguageSelectedLCD <> .LanguageSelectedLCD Then
                    Return False
                ElseIf Me.LanguageSelectedTSI <> .LanguageSelectedTSI Then
                    Return False
                ElseIf Me.LanguageSelectedCOM <> .LanguageSelectedCOM Then
                    Return False
                ElseIf Me.SelectedAbbrList Is Nothing And .SelectedAbbrList Is Nothing Then
                    Return Me.ColorMode = .ColorMode AndAlso Me.Preparation = .Preparation AndAlso Me.Resolution = .Resolution AndAlso Me.FileFormat = .FileFormat AndAlso Me.PageDivision = .PageDivision
                ElseIf Me.SelectedAbbrList Is Nothing Or .SelectedAbbrList Is Nothing Then
                    Return False
                ElseIf UBound(Me.SelectedAbbrList) <> UBound(.SelectedAbbrList) Then
                    Return False
                Else
                    Dim Index As Integer
                    ' Entries are compared by position, so order matters: {"3","7"} and {"7","3"}
                    ' are unequal even though they hold the same entries.
                    For Index = 0 To UBound(Me.SelectedAbbrList)
                        If Me.SelectedAbbrList(Index) <> .SelectedAbbrList(Index) Then
                            Return False
                        End If
                    Next
                    ' On this path Me.ColorMode must not be Nothing, because its own Equals method
                    ' is called rather than the = operator used for the both-Nothing case.
                    If Not Me.ColorMode.Equals(.ColorMode) Then
                        Return False
                    ElseIf Me.Preparation <> .Preparation Then
                        Return False
                    ElseIf Me.Resolution <> .Resolution Then
                        Return False
                    Else
                        If Me.FileFormat <> .FileFormat Then
                            Return False
                        ElseIf Me.PageDivision <> .PageDivision Then
                            Return False
                        Else
                            Return True
                        End If
                    End If
                End If
            End With
        End Function
        Public Function Copy() As CProgramInfo
            ' The new object already holds SetDefault values, so any field that CopyToObject
            ' skips, such as the two counters, is left at its default of 0.
            Return Me.CopyToObject(New CProgramInfo)
        End Function
        ''' <summary>
        ''' Overwrites oProgram in place and returns the same reference. Its old list and Hashtable
        ''' are replaced rather than merged. If the list loop throws, oProgram is left with the
        ''' earlier fields copied and the scan-output fields from ColorMode onward not yet copied.
        ''' </summary>
        Public Function CopyToObject(ByRef oProgram As CProgramInfo) As CProgramInfo
            With oProgram
                .ProgramNo = Me.ProgramNo
                .TSI = Me.TSI
                ' The private field is copied directly, bypassing the "10" to "9" mapping in
                ' ImageQualityValue.
                .ImageQuality = Me.ImageQuality
                .Contrast = Me.Contrast
                .RealTime = Me.RealTime
                .TXMarker = Me.TXMarker
                .TXReport = Me.TXReport
                .PassWordTX = Me.PassWordTX
                .Reduction = Me.Reduction
                .TwoInOne = Me.TwoInOne
                .TwoSidedTx = Me.TwoSidedTx
                .DestInsert = Me.DestInsert
                .PriorityTX = Me.PriorityTX
                .ProgramType = Me.ProgramType
                .ConfTXPassWord = Me.ConfTXPassWord
                .ConfMailNumber = Me.ConfMailNumber
                .TimerSet = Me.TimerSet
                .TimerSetValue = Me.TimerSetValue
                .Interval = Me.Interval
                .RemoteCopy = Me.RemoteCopy
                .RemoteCopyCount = Me.RemoteCopyCount
                .ConfTX = Me.ConfTX
                .AutoSet = Me.AutoSet
                .ComSize = Me.ComSize
                .OneTouchForReply = Me.OneTouchForReply
                .OneTouchForEmail = Me.OneTouchForEmail
                .SubjectSelect = Me.SubjectSelect
                .TSISelect = Me.TSISelect
                .RotationTX = Me.RotationTX
                .FileNameToEmail = Me.FileNameToEmail
                .MultiAddress = Me.MultiAddress
                .OriginalDirection = Me.OriginalDirection
                .OriginalBind = Me.OriginalBind
                .LanguageSelectedLCD = Me.LanguageSelectedLCD
                .LanguageSelectedTSI = Me.LanguageSelectedTSI
                .LanguageSelectedCOM = Me.LanguageSelectedCOM
                ' Clearing first means a source with no list leaves the target with Nothing and an
                ' empty Hashtable.
                .SelectedAbbrList = Nothing
                .SelectedAbbrListHash = New System.Collections.Hashtable
                If Not Me.SelectedAbbrList Is Nothing Then
                    Dim Index As Integer
                    For Index = 0 To UBound(Me.SelectedAbbrList)
                        ' ReDim Preserve grows the target by one element per pass and ends with
                        ' the source's UBound; a three-entry source is resized to 0, then 1, then
                        ' 2.
                        ReDim Preserve .SelectedAbbrList(Index)
                        .SelectedAbbrList(Index) = Me.SelectedAbbrList(Index)
                        ' The key is the string entry and the value is its integer form, so "12"
                        ' maps to 12. A non-numeric entry makes CInt throw, and a repeated entry
                        ' makes Hashtable.Add throw.
                        .SelectedAbbrListHash.Add(Me.SelectedAbbrList(Index), CInt(Me.SelectedAbbrList(Index)))
                    Next
                End If
                .ColorMode = Me.ColorMode
                .Preparation = Me.Preparation
                .Resolution = Me.Resolution
                .FileFormat = Me.FileFormat
                .PageDivision = Me.PageDivision
            End With
            Return oProgram
        End Function
#End Region

#Region "==== Property ===="

        '****************************************************************************************
        'PROPERTY FOR CHECKBOX: BEGIN
        '****************************************************************************************
        Public Property DestInsertEnabled() As Boolean
            Get
                Dim Result As Boolean
                ' Only the exact string "Yes" reads as True; "No", "", Nothing or any other text
                ' reads False. The setter always writes back either "Yes" or "No", so one write
                ' normalises the field.
                Select Case DestInsert
                    Case "Yes"
                        Result = True
                    Case "No"
                        Result = False
                    Case Else
                        Result = False
                End Select
                Return Result
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        DestInsert = "Yes"
                    Case False
                        DestInsert = "No"
                End Select
            End Set
        End Property
        Public Property TwoInOneEnabled() As Boolean
            Get
                Dim Result As Boolean
                ' This uses the same mapping as DestInsertEnabled, so an unexpected stored value
                ' reads False and is replaced by "No" once False is written.
                Select Case TwoInOne
                    Case "Yes"
                        Result = True
                    Case "No"
                        Result = False
                    Case Else
                        Result = False
                End Select
                Return Result
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        TwoInOne = "Yes"
                    Case False
                        TwoInOne = "No"
                End Select
            End Set
        End Property
        Public Property TwoSidedTxEnabled() As Boolean
            Get
                Dim Result As Boolean
                ' Unlike the other checkboxes, this getter writes OriginalBind. "No" stores
                ' "Standard Book" and reads False; any other value, including "" or Nothing, is
                ' copied into OriginalBind and reads True.
                Select Case TwoSidedTx
                    Case "No"
                        OriginalBind = "Standard Book"
                        Result = False
                    Case Else
                        OriginalBind = TwoSidedTx
                        Result = True
                End Select
                Return Result
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        ' True restores the binding remembered by the last getter call. For
                        ' example, reading "Tablet", setting False and then True gives "Tablet"
                        ' again, but a read while the field holds "No" makes the next True store
                        ' "Standard Book".
                        TwoSidedTx = OriginalBind
                    Case False
                        TwoSidedTx = "No"
                End Select
            End Set
        End Property
        Public Property RotationTXEnabled() As Boolean
            Get
                Dim Result As Boolean
                ' This uses the same "Yes"-only mapping, and RotationTX defaults to "No", so a new
                ' object reads False.
                Select Case RotationTX
                    Case "Yes"
                        Result = True
                    Case "No"
                        Result = False
                    Case Else
                        Result = False
                End Select
                Return Result
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        RotationTX = "Yes"
                    Case False
                        RotationTX = "No"
                End Select
            End Set
        End Property
        Public Property PriorityTXEnabled() As Boolean
            Get
                Dim Result As Boolean
                Select Case PriorityTX
                    Case "Yes"
                        Result = True
                    Case "No"
                        Result = False
                    Case Else
                        Result = False
                End Select
                Return Result
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        PriorityTX = "Yes"
                    Case False
                        PriorityTX = "No"
                End Select
            End Set
        End Property
        Public Property TimerSetEnabled() As Boolean
            Get
                Dim Result As Boolean
                ' TimerSet defaults to "", which reads False. Reading does not rewrite it, so it
                ' stays "" until the setter stores "Yes" or "No".
                Select Case TimerSet
                    Case "Yes"
                        Result = True
                    Case "No"
                        Result = False
                    Case Else
                        Result = False
                End Select
                Return Result
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        TimerSet = "Yes"
                    Case False
                        TimerSet = "No"
                End Select
            End Set
        End Property
        Public Property RealTimeEnabled() As Boolean
            Get
                Dim Result As Boolean
                Select Case RealTime
                    Case "Yes"
                        Result = True
                    Case "No"
                        Result = False
                    Case Else
                        Result = False
                End Select
                Return Result
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        RealTime = "Yes"
                    Case False
                        RealTime = "No"
                End Select
            End Set
        End Property
        Public Property PassWordTXEnabled() As Boolean
            Get
                Dim Result As Boolean
                Select Case PassWordTX
                    Case "Yes"
                        Result = True
                    Case "No"
                        Result = False
                    Case Else
                        Result = False
                End Select
                Return Result
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        PassWordTX = "Yes"
                    Case False
                        PassWordTX = "No"
                End Select
            End Set
        End Property
        Public Property RemoteCopyEnabled() As Boolean
            Get
                Dim Result As Boolean
                ' RemoteCopyCount is not tied to this flag, so it keeps its value, "2" by default,
                ' whichever way the flag is set.
                Select Case RemoteCopy
                    Case "Yes"
                        Result = True
                    Case "No"
                        Result = False
                    Case Else
                        Result = False
                End Select
                Return Result
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        RemoteCopy = "Yes"
                    Case False
                        RemoteCopy = "No"
                End Select
            End Set
        End Property
        Public Property ConfTXEnabled() As Boolean
            Get
                Dim Result As Boolean
                Select Case ConfTX
                    Case "Yes"
                        Result = True
                    Case "No"
                        Result = False
                    Case Else
                        Result = False
                End Select
                Return Result
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        ConfTX = "Yes"
                    Case False
                        ConfTX = "No"
                End Select
            End Set
        End Property
        '****************************************************************************************
        'PROPERTY FOR CHECKBOX: END
        '****************************************************************************************

        '****************************************************************************************
        'WORK AROUND: BEGIN
        '****************************************************************************************
        ''' <summary>WltDeviceInformation#GetProgramList()の戻り値のワークアラウンド</summary>
        Public Property ImageQualityValue() As String
            Get
                'since ABU returns "10" instead of "9"
                Select Case ImageQuality
                    ' Both directions map "10" to "9": the setter never stores "10", the getter
                    ' never returns it, and any other text passes through unchanged.
                    Case "10"
                        Return "9"
                    Case Else
                        Return ImageQuality
                End Select
            End Get
            Set(ByVal Value As String)
                Select Case Value
                    Case "10"
                        ImageQuality = "9"
                    Case Else
                        ImageQuality = Value
                End Select
            End Set
        End Property
        ''' <summary>WltDeviceInformation#GetProgramList()の戻り値のワークアラウンド</summary>
        Public Property TXReportValue() As String
            Get
                ' This reads and writes TXReport with no mapping, so the two always hold the same
                ' value.
                Return TXReport
            End Get
            Set(ByVal Value As String)
                TXReport = Value
            End Set
        End Property
        ''' <summary>WltDeviceInformation#GetProgramList()の戻り値のワークアラウンド</summary>
        Public ReadOnly Property MultiAddressValue() As String
            Get
                ' The property is read-only, so callers cannot change MultiAddress through it.
                Return MultiAddress
            End Get
        End Property
        ''' <summary>WltDeviceInformation#GetProgramList()の戻り値のワークアラウンド</summary>
        Public Property AutoSetValue() As String
            Get
                ' The getter ignores AutoSet and derives its answer from ComSize: "" or Nothing
                ' gives "Yes", and any size text gives "No". A value written through the setter
                ' therefore need not come back.
                Select Case ComSize
                    Case ""
                        Return "Yes"
                    Case Else
                        Return "No"
                End Select
            End Get
            Set(ByVal Value As String)
                AutoSet = Value
            End Set
        End Property
        Public Property PageDivisionEnabled() As Boolean
            Get
                ' This uses the same mapping as the checkbox properties above, so only "Yes" reads
                ' True; SetDefault's "No" reads False.
                Select Case PageDivision
                    Case "Yes"
                        Return True
                    Case "No"
                        Return False
                    Case Else
                        Return False
                End Select
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        PageDivision = "Yes"
                    Case False
                        PageDivision = "No"
                End Select
            End Set
        End Property
        ''' <summary>WltDeviceInformation#GetProgramList()の戻り値のワークアラウンド</summary>
        Public Property TSISelectValue() As String
            Get
                ' When TSI is "Off", TSISelect is hidden and "Off" is reported. Any other TSI
                ' value, including "On" or Nothing, reports TSISelect as stored.
                Select Case TSI
                    Case "Off"
                        Return "Off"
                    Case Else
                        Return TSISelect
                End Select
            End Get
            Set(ByVal Value As String)
                ' Writing "Off" turns TSI off but keeps the old TSISelect, so reads return "Off"
                ' until a later non-Off write replaces TSISelect.
                Select Case Value
                    Case "Off"
                        TSI = "Off"
                    Case Else
                        TSI = "On"
                        TSISelect = Value
                End Select
            End Set
        End Property
        '****************************************************************************************
        'WORK AROUND: END
        '****************************************************************************************

#End Region

    End Class

End Namespace
