' Holds the panel-related admin settings as a set of nested parameter objects and plain strings,
' each behind a read/write property whose field is initialized, so a new instance never starts
' with a Nothing member. Copy builds a new CPanel and fills it member by member, calling each
' nested object's own Copy and assigning strings directly. Equals walks the same twelve members in
' the same order and stops at the first difference. A member added to the class must be added to
' both methods, or it will be neither copied nor compared.
Namespace AdminSetting.Permanent
    '''----------------------------------------------------------------------------
    ''' <summary>
    '''     常駐データ管理クラス </summary>
    ''' <remarks></remarks>
    '''----------------------------------------------------------------------------
    Public Class CPanel
        ''' <summary>
        ''' Like every object-typed field here, this one is created up front so Copy and Equals can
        ''' call members on it without a Nothing check; if Nothing is assigned through the setter,
        ''' both methods throw.
        ''' </summary>
        Private mySystemAutoReset As Parameter.CSystemAutoReset = New Parameter.CSystemAutoReset
        Public Property SystemAutoReset() As Parameter.CSystemAutoReset
            Get
                Return mySystemAutoReset
            End Get
            Set(ByVal Value As Parameter.CSystemAutoReset)
                mySystemAutoReset = Value
            End Set
        End Property
        Private myAutoReset As Parameter.CAutoReset = New Parameter.CAutoReset
        Public Property AutoReset() As Parameter.CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal Value As Parameter.CAutoReset)
                myAutoReset = Value
            End Set
        End Property
        ''' <summary>
        ''' String fields such as this one start as an empty string rather than Nothing, which keeps
        ''' the Me.X.Equals calls in Equals from throwing on a fresh instance.
        ''' </summary>
        Private myAdfReset As String = ""
        Public Property AdfReset() As String
            Get
                Return myAdfReset
            End Get
            Set(ByVal Value As String)
                myAdfReset = Value
            End Set
        End Property
        Private myNextJobReset As Parameter.CNextJobReset = New Parameter.CNextJobReset
        Public Property NextJobReset() As Parameter.CNextJobReset
            Get
                Return myNextJobReset
            End Get
            Set(ByVal Value As Parameter.CNextJobReset)
                myNextJobReset = Value
            End Set
        End Property
        Private myAutoClearByUser As String = ""
        Public Property AutoClearByUser() As String
            Get
                Return myAutoClearByUser
            End Get
            Set(ByVal Value As String)
                myAutoClearByUser = Value
            End Set
        End Property
        Private myInitialMode As Parameter.CInitialMode = New Parameter.CInitialMode
        Public Property InitialMode() As Parameter.CInitialMode
            Get
                Return myInitialMode
            End Get
            Set(ByVal Value As Parameter.CInitialMode)
                myInitialMode = Value
            End Set
        End Property
        Private myScanDisplay As Parameter.CScanDisplay = New Parameter.CScanDisplay
        Public Property ScanDisplay() As Parameter.CScanDisplay
            Get
                Return myScanDisplay
            End Get
            Set(ByVal Value As Parameter.CScanDisplay)
                myScanDisplay = Value
            End Set
        End Property
        Private myFaxDisplay As Parameter.CFaxDisplay = New Parameter.CFaxDisplay
        Public Property FaxDisplay() As Parameter.CFaxDisplay
            Get
                Return myFaxDisplay
            End Get
            Set(ByVal Value As Parameter.CFaxDisplay)
                myFaxDisplay = Value
            End Set
        End Property
        Private myJobDisplay As String = ""
        Public Property JobDisplay() As String
            Get
                Return myJobDisplay
            End Get
            Set(ByVal Value As String)
                myJobDisplay = Value
            End Set
        End Property
        Private myCopyDisplay As String = ""
        Public Property CopyDisplay() As String
            Get
                Return myCopyDisplay
            End Get
            Set(ByVal Value As String)
                myCopyDisplay = Value
            End Set
        End Property
        Private myLanguage As String = ""
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property
        Private myUnit As String = ""
        ''' <summary>
        ''' Unit_Metric, Unit_Inch and Unit_InchFraction are the named values for Unit, but the
        ''' setter stores any string unchecked and the field starts empty, which matches none of
        ''' them.
        ''' </summary>
        Public Const Unit_Metric As String = "Metric"
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"
        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal Value As String)
                myUnit = Value
            End Set
        End Property

        '''----------------------------------------------------------------------------
        ''' <summary>
        '''     Objectコピー </summary>
        ''' <returns>  </returns>
        ''' <remarks></remarks>
        '''----------------------------------------------------------------------------
        Public Function Copy() As CPanel

            ' A fresh CPanel already holds its own default nested objects; each assignment below
            ' replaces one of them, so those defaults are discarded.
            Dim objPanel As New CPanel()

            With objPanel
                ' Nested parameter objects go through their own Copy rather than plain assignment,
                ' so the new panel gets whatever those methods return instead of this panel's
                ' references; a Nothing member here throws.
                .SystemAutoReset = Me.SystemAutoReset.Copy
                .AutoReset = Me.AutoReset.Copy
                ' Strings are assigned directly; .NET strings are immutable, so sharing the
                ' reference cannot let a change to one panel reach the other.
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

            Return objPanel

        End Function

        ''' <summary>
        ''' Compares the twelve members in the order Copy sets them, returns False at the first
        ''' mismatch and returns True only when all match. objInfo must not be Nothing, since the
        ''' With block reads its members, and every string property on this side must be
        ''' non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPanel) As Boolean


            With objInfo
                ' Nested objects are compared by their own Equals, so what counts as equal for
                ' them is decided by those classes.
                If Me.SystemAutoReset.Equals(.SystemAutoReset) = False Then
                    Return False
                End If
                If Me.AutoReset.Equals(.AutoReset) = False Then
                    Return False
                End If
                If Me.AdfReset.Equals(.AdfReset) = False Then
                    Return False
                End If
                If Me.NextJobReset.Equals(.NextJobReset) = False Then
                    Return False
                End If
                If Me.AutoClearByUser.Equals(.AutoClearByUser) = False Then
                    Return False
                End If
                If Me.InitialMode.Equals(.InitialMode) = False Then
                    Return False
                End If
                If Me.ScanDisplay.Equals(.ScanDisplay) = False Then
                    Return False
                End If
                If Me.FaxDisplay.Equals(.FaxDisplay) = False Then
                    Return False
                End If
                If Me.JobDisplay.Equals(.JobDisplay) = False Then
                    Return False
                End If
                If Me.CopyDisplay.Equals(.CopyDisplay) = False Then
                    Return False
                End If
                If Me.Language.Equals(.Language) = False Then
                    Return False
                End If
                ' String.Equals is ordinal and case-sensitive, so for example the Unit values
                ' "Metric" and "metric" count as different.
                If Me.Unit.Equals(.Unit) = False Then
                    Return False
                End If

            End With

            ' Reached only after all twelve checks have passed.
            Return True

        End Function

    End Class
End Namespace
