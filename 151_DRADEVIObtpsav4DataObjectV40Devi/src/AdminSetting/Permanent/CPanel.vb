' Holds operation-panel settings: six nested objects created with the instance and six strings
' that start empty. Copy assigns the strings and clones each nested object through its own Copy.
' Equals checks all twelve members in declaration order and returns False at the first difference.
' The three Unit_ constants name the unit values the code offers, but the Unit property does not
' check against them.
Namespace AdminSetting.Permanent
Public Class CPanel
    Private mySystemAutoReset As New Parameter.CSystemAutoReset
    Private myAutoReset As New Parameter.CAutoReset
    Private myAdfReset As String = ""
    Private myNextJobReset As New Parameter.CNextJobReset
    Private myAutoClearByUser As String = ""
    Private myInitialMode As New Parameter.CInitialMode
    Private myScanDisplay As New Parameter.CScanDisplay
    Private myFaxDisplay As New Parameter.CFaxDisplay
    Private myJobDisplay As String = ""
    Private myCopyDisplay As String = ""
    Private myLanguage As String = ""
    Private myUnit As String = ""

    ''' <summary>
    ''' Equals compares strings ordinally, so Unit must match one of these values exactly, including
    ''' case; "metric" would not equal a Unit holding Unit_Metric.
    ''' </summary>
    Public Const Unit_Metric As String = "Metric"
    Public Const Unit_Inch As String = "Inch"
    Public Const Unit_InchFraction As String = "InchFraction"

    Public Property SystemAutoReset() As Parameter.CSystemAutoReset
        Get
            Return mySystemAutoReset
        End Get
        Set(ByVal Value As Parameter.CSystemAutoReset)
            mySystemAutoReset = Value
        End Set
    End Property
    Public Property AutoReset() As Parameter.CAutoReset
        Get
            Return myAutoReset
        End Get
        Set(ByVal Value As Parameter.CAutoReset)
            myAutoReset = Value
        End Set
    End Property
    Public Property AdfReset() As String
        Get
            Return myAdfReset
        End Get
        Set(ByVal Value As String)
            myAdfReset = Value
        End Set
    End Property
    Public Property NextJobReset() As Parameter.CNextJobReset
        Get
            Return myNextJobReset
        End Get
        Set(ByVal Value As Parameter.CNextJobReset)
            myNextJobReset = Value
        End Set
    End Property
    Public Property AutoClearByUser() As String
        Get
            Return myAutoClearByUser
        End Get
        Set(ByVal Value As String)
            myAutoClearByUser = Value
        End Set
    End Property
    Public Property InitialMode() As Parameter.CInitialMode
        Get
            Return myInitialMode
        End Get
        Set(ByVal Value As Parameter.CInitialMode)
            myInitialMode = Value
        End Set
    End Property
    Public Property ScanDisplay() As Parameter.CScanDisplay
        Get
            Return myScanDisplay
        End Get
        Set(ByVal Value As Parameter.CScanDisplay)
            myScanDisplay = Value
        End Set
    End Property
    Public Property FaxDisplay() As Parameter.CFaxDisplay
        Get
            Return myFaxDisplay
        End Get
        Set(ByVal Value As Parameter.CFaxDisplay)
            myFaxDisplay = Value
        End Set
    End Property
    Public Property JobDisplay() As String
        Get
            Return myJobDisplay
        End Get
        Set(ByVal Value As String)
            myJobDisplay = Value
        End Set
    End Property
    Public Property CopyDisplay() As String
        Get
            Return myCopyDisplay
        End Get
        Set(ByVal Value As String)
            myCopyDisplay = Value
        End Set
    End Property
    Public Property Language() As String
        Get
            Return myLanguage
        End Get
        Set(ByVal Value As String)
            myLanguage = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter stores any string, including values outside Unit_Metric, Unit_Inch and
    ''' Unit_InchFraction. It also accepts Nothing, which would make Equals throw when it reaches
    ''' Unit.
    ''' </summary>
    Public Property Unit() As String
        Get
            Return myUnit
        End Get
        Set(ByVal Value As String)
            myUnit = Value
        End Set
    End Property


    ''' <summary>
    ''' Returns a new CPanel in which the six nested settings come from their own Copy methods and
    ''' the six strings are assigned as they are. Any nested setting set to Nothing makes this
    ''' throw.
    ''' </summary>
    Public Function Copy() As CPanel
        Dim objCopy As New CPanel

        With objCopy
            .SystemAutoReset = Me.SystemAutoReset.Copy
            .AutoReset = Me.AutoReset.Copy
            .AdfReset = Me.AdfReset
            .NextJobReset = Me.NextJobReset.Copy
            .AutoClearByUser = Me.AutoClearByUser
            .InitialMode = Me.InitialMode.Copy
            .ScanDisplay = Me.ScanDisplay.Copy
            .FaxDisplay = Me.FaxDisplay.Copy
            .JobDisplay = Me.JobDisplay
            .CopyDisplay = Me.CopyDisplay
            .Language = Me.Language
            .Unit = Me.Unit
        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing. Order affects only cost and which null field throws first:
    ''' SystemAutoReset is compared before anything else and Unit last, so two panels differing only
    ''' in Unit run every other comparison first.
    ''' </summary>
    Public Function Equals(objInfo As CPanel) As Boolean
        With Me
            If Not .SystemAutoReset.Equals(objInfo.SystemAutoReset) Then
                Return False
            ElseIf Not .AutoReset.Equals(objInfo.AutoReset) Then
                Return False
            ElseIf Not .AdfReset.Equals(objInfo.AdfReset) Then
                Return False
            ElseIf Not .NextJobReset.Equals(objInfo.NextJobReset) Then
                Return False
            ElseIf Not .AutoClearByUser.Equals(objInfo.AutoClearByUser) Then
                Return False
            ElseIf Not .InitialMode.Equals(objInfo.InitialMode) Then
                Return False
            ElseIf Not .ScanDisplay.Equals(objInfo.ScanDisplay) Then
                Return False
            ElseIf Not .FaxDisplay.Equals(objInfo.FaxDisplay) Then
                Return False
            ElseIf Not .JobDisplay.Equals(objInfo.JobDisplay) Then
                Return False
            ElseIf Not .CopyDisplay.Equals(objInfo.CopyDisplay) Then
                Return False
            ElseIf Not .Language.Equals(objInfo.Language) Then
                Return False
            ElseIf Not .Unit.Equals(objInfo.Unit) Then
                ' Last check; a difference in the unit string alone is enough to make two panels
                ' unequal.
                Return False
            End If
        End With

        Return True
    End Function
End Class
End Namespace
