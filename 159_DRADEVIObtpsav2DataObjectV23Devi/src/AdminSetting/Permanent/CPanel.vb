' Holds a device's panel-related permanent admin settings as one XML-serializable object. It mixes
' plain strings with child objects from the Parameter namespace, and each child is created by its
' field initializer, so a new instance has no Nothing members until a setter assigns one. Copy
' builds a new instance member by member and Equals compares the same twelve members in the same
' order. A property added or removed here must be handled in both methods, or copies will drop it
' and comparisons will ignore it.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlType puts the serialized type in this XML namespace; XmlSerializer writes each public
    ''' read/write property below as a child element.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
    Public Class CPanel
        ''' <summary>
        ''' Public parameterless constructor, which XmlSerializer needs to create instances when
        ''' reading XML; keep it if other constructors are added.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Copy and Equals call members of this object with no null check, so assigning Nothing
        ''' through the setter makes both of them throw NullReferenceException.
        ''' </summary>
        Private mySystemAutoReset As New Parameter.CSystemAutoReset
        Public Property SystemAutoReset() As Parameter.CSystemAutoReset
            Get
                Return (mySystemAutoReset)
            End Get
            Set(ByVal Value As Parameter.CSystemAutoReset)
                mySystemAutoReset = Value
            End Set
        End Property

        Private myAutoReset As New Parameter.CAutoReset
        Public Property AutoReset() As Parameter.CAutoReset
            Get
                Return (myAutoReset)
            End Get
            Set(ByVal Value As Parameter.CAutoReset)
                myAutoReset = Value
            End Set
        End Property

        ''' <summary>
        ''' String settings start as an empty string rather than Nothing so Equals can call
        ''' String.Equals on them; that comparison is ordinal and case-sensitive, so "on" and "On"
        ''' count as different.
        ''' </summary>
        Private myAdfReset As String = ""
        Public Property AdfReset() As String
            Get
                Return (myAdfReset)
            End Get
            Set(ByVal Value As String)
                myAdfReset = Value
            End Set
        End Property

        Private myNextJobReset As New Parameter.CNextJobReset
        Public Property NextJobReset() As Parameter.CNextJobReset
            Get
                Return (myNextJobReset)
            End Get
            Set(ByVal Value As Parameter.CNextJobReset)
                myNextJobReset = Value
            End Set
        End Property

        Private myAutoClearByUser As String = ""
        Public Property AutoClearByUser() As String
            Get
                Return (myAutoClearByUser)
            End Get
            Set(ByVal Value As String)
                myAutoClearByUser = Value
            End Set
        End Property

        Private myInitialMode As New Parameter.CInitialMode
        Public Property InitialMode() As Parameter.CInitialMode
            Get
                Return (myInitialMode)
            End Get
            Set(ByVal Value As Parameter.CInitialMode)
                myInitialMode = Value
            End Set
        End Property

        Private myScanDisplay As New Parameter.CScanDisplay
        Public Property ScanDisplay() As Parameter.CScanDisplay
            Get
                Return (myScanDisplay)
            End Get
            Set(ByVal Value As Parameter.CScanDisplay)
                myScanDisplay = Value
            End Set
        End Property

        Private myFaxDisplay As New Parameter.CFaxDisplay
        Public Property FaxDisplay() As Parameter.CFaxDisplay
            Get
                Return (myFaxDisplay)
            End Get
            Set(ByVal Value As Parameter.CFaxDisplay)
                myFaxDisplay = Value
            End Set
        End Property

        Private myJobDisplay As String = ""
        Public Property JobDisplay() As String
            Get
                Return (myJobDisplay)
            End Get
            Set(ByVal Value As String)
                myJobDisplay = Value
            End Set
        End Property

        Private myCopyDisplay As String = ""
        Public Property CopyDisplay() As String
            Get
                Return (myCopyDisplay)
            End Get
            Set(ByVal Value As String)
                myCopyDisplay = Value
            End Set
        End Property

        Private myLanguage As String = ""
        Public Property Language() As String
            Get
                Return (myLanguage)
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        Private myUnit As String = ""
        ''' <summary>
        ''' Unit starts as an empty string, not one of these constants, and the setter stores any
        ''' string without checking it against Unit_Metric, Unit_Inch or Unit_InchFraction.
        ''' </summary>
        Public Const Unit_Metric As String = "Metric"
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"
        Public Property Unit() As String
            Get
                Return (myUnit)
            End Get
            Set(ByVal Value As String)
                myUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' Child objects come from each child's own Copy and strings are assigned directly; sharing
        ''' string references is harmless because .NET strings are immutable. The default children
        ''' made by New CPanel are replaced one by one.
        ''' </summary>
        Public Function Copy() As CPanel

          Dim objInfo As New CPanel
            With objInfo
                .SystemAutoReset = SystemAutoReset.Copy()
                .AutoReset = AutoReset.Copy()
                .AdfReset = AdfReset
                .NextJobReset = NextJobReset.Copy()
                .AutoClearByUser = AutoClearByUser
                .InitialMode = InitialMode.Copy()
                .ScanDisplay = ScanDisplay.Copy()
                .FaxDisplay = FaxDisplay.Copy()
                .JobDisplay = JobDisplay
                .CopyDisplay = CopyDisplay
                .Language = Language
                .Unit = Unit
            End With
            ' Assigning to the function name sets the return value, the same as Return objInfo.
            Copy = objInfo

        End Function

        ''' <summary>
        ''' Overloads, not Overrides: this runs only when the argument is statically typed CPanel,
        ''' while code that sees the value as Object gets Object.Equals, which compares references.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean

            ' objInfo must not be Nothing, or the first member access in the With block throws
            ' NullReferenceException. Members are compared in declaration order, and the first
            ' mismatch returns False without checking the rest.
            With objInfo
                If Not SystemAutoReset.Equals(.SystemAutoReset) Then
                    Return False
                End If

                If Not AutoReset.Equals(.AutoReset) Then
                    Return False
                End If
                If Not AdfReset.Equals(.AdfReset) Then
                    Return False
                End If
                If Not NextJobReset.Equals(.NextJobReset) Then
                    Return False
                End If

                If Not AutoClearByUser.Equals(.AutoClearByUser) Then
                    Return False
                End If

                If Not InitialMode.Equals(.InitialMode) Then
                    Return False
                End If

                If Not ScanDisplay.Equals(.ScanDisplay) Then
                    Return False
                End If
                If Not FaxDisplay.Equals(.FaxDisplay) Then
                    Return False
                End If

                If Not JobDisplay.Equals(.JobDisplay) Then
                    Return False
                End If

                If Not CopyDisplay.Equals(.CopyDisplay) Then
                    Return False
                End If
                If Not Language.Equals(.Language) Then
                    Return False
                End If
                If Not Unit.Equals(.Unit) Then
                    Return False
                End If
            End With
            ' Reached only when all twelve members matched.
            Return True

        End Function

    End Class

End Namespace
