' Holds the outcome of a check as two independent sets of eleven Boolean flags: one marks areas
' with errors and one marks areas that were edited, over the same areas from Admin to
' PrefixSuffix. A CCheckResult creates both sets when it is constructed and exposes them as public
' fields. Callers set individual flags through Errors and Edited, then ask each set whether any
' flag is raised. The sets share no state: raising an error flag does not touch the matching
' edited flag, and every flag starts False.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Shared

#Region "sub class"

Namespace GUI.Main
    ''' <summary>
    ''' The two flag sets are its only members and it has no logic of its own, so combining errors
    ''' and edits is left to the caller.
    ''' </summary>
    Public Class CCheckResult
        ''' <summary>
        ''' Created together with the owner, so Errors is not Nothing unless a caller assigns
        ''' Nothing to this public field.
        ''' </summary>
        Public Errors As New CError
        ''' <summary>
        ''' Kept separate from Errors so a caller can tell an area that was changed from one that
        ''' failed a check. An area can be flagged in both.
        ''' </summary>
        Public Edited As New CEdited

#Region "errors data"
        ''' <summary>
        ''' A True flag marks that area as having an error, and IsExistsErrorData reports whether
        ''' any area does.
        ''' </summary>
        Public Class CError
            ''' <summary>
            ''' All backing fields start False, so a new instance reports no errors until a setter
            ''' is called.
            ''' </summary>
            Private myAdmin As Boolean = False
            Private myAuth As Boolean = False
            Private myAuthServer As Boolean = False
            Private myTrack As Boolean = False
            Private myUser As Boolean = False
            Private myAbbr As Boolean = False
            Private myGroup As Boolean = False
            Private myProgram As Boolean = False
            Private mySubject As Boolean = False
            Private myContent As Boolean = False
            Private myPrefixSuffix As Boolean = False

            ''' <summary>
            ''' Each property is a plain get/set over its field, with no validation or side effects,
            ''' so setting one flag never changes another.
            ''' </summary>
            Public Property Auth() As Boolean
                Get
                    Return myAuth
                End Get
                Set(ByVal Value As Boolean)
                    myAuth = Value
                End Set
            End Property
            Public Property AuthServer() As Boolean
                Get
                    Return myAuthServer
                End Get
                Set(ByVal Value As Boolean)
                    myAuthServer = Value
                End Set
            End Property

            Public Property Track() As Boolean
                Get
                    Return myTrack
                End Get
                Set(ByVal Value As Boolean)
                    myTrack = Value
                End Set
            End Property
            Public Property User() As Boolean
                Get
                    Return myUser
                End Get
                Set(ByVal Value As Boolean)
                    myUser = Value
                End Set
            End Property
            Public Property Abbr() As Boolean
                Get
                    Return myAbbr
                End Get
                Set(ByVal Value As Boolean)
                    myAbbr = Value
                End Set
            End Property
            Public Property Group() As Boolean
                Get
                    Return myGroup
                End Get
                Set(ByVal Value As Boolean)
                    myGroup = Value
                End Set
            End Property
            Public Property Program() As Boolean
                Get
                    Return myProgram
                End Get
                Set(ByVal Value As Boolean)
                    myProgram = Value
                End Set
            End Property

            Public Property Subject() As Boolean
                Get
                    Return mySubject
                End Get
                Set(ByVal Value As Boolean)
                    mySubject = Value
                End Set
            End Property
            Public Property Content() As Boolean
                Get
                    Return myContent
                End Get
                Set(ByVal Value As Boolean)
                    myContent = Value
                End Set
            End Property
            Public Property PrefixSuffix() As Boolean
                Get
                    Return myPrefixSuffix
                End Get
                Set(ByVal Value As Boolean)
                    myPrefixSuffix = Value
                End Set
            End Property

            Public Property Admin() As Boolean
                Get
                    Return myAdmin
                End Get
                Set(ByVal Value As Boolean)
                    myAdmin = Value
                End Set
            End Property
            ''' <summary>
            ''' Recomputed from all eleven fields on every read, so it reflects the latest setter
            ''' calls at once. Or evaluates every operand, which has no effect here because the
            ''' operands are plain fields.
            ''' </summary>
            Public ReadOnly Property IsExistsErrorData() As Boolean
                Get
                    Return myAuth Or myAuthServer Or myTrack Or myUser Or myAbbr Or myGroup Or myProgram Or mySubject Or myContent Or myPrefixSuffix Or myAdmin
                End Get
            End Property
        End Class

#End Region


#Region "edited data"

        ''' <summary>
        ''' Mirrors CError with the same eleven areas, but records which areas were changed rather
        ''' than which failed. The two classes share no code, so a new area must be added to both,
        ''' including each aggregate property.
        ''' </summary>
        Public Class CEdited
            ''' <summary>
            ''' All flags are False at construction, so a fresh instance reports no edits.
            ''' </summary>
            Private myAdmin As Boolean = False
            Private myAuth As Boolean = False
            Private myAuthServer As Boolean = False
            Private myTrack As Boolean = False
            Private myUser As Boolean = False
            Private myAbbr As Boolean = False
            Private myGroup As Boolean = False
            Private myProgram As Boolean = False
            Private mySubject As Boolean = False
            Private myContent As Boolean = False
            Private myPrefixSuffix As Boolean = False

            Public Property Auth() As Boolean
                Get
                    Return myAuth
                End Get
                Set(ByVal Value As Boolean)
                    myAuth = Value
                End Set
            End Property
            Public Property AuthServer() As Boolean
                Get
                    Return myAuthServer
                End Get
                Set(ByVal Value As Boolean)
                    myAuthServer = Value
                End Set
            End Property

            Public Property Track() As Boolean
                Get
                    Return myTrack
                End Get
                Set(ByVal Value As Boolean)
                    myTrack = Value
                End Set
            End Property
            Public Property User() As Boolean
                Get
                    Return myUser
                End Get
                Set(ByVal Value As Boolean)
                    myUser = Value
                End Set
            End Property
            Public Property Abbr() As Boolean
                Get
                    Return myAbbr
                End Get
                Set(ByVal Value As Boolean)
                    myAbbr = Value
                End Set
            End Property
            Public Property Group() As Boolean
                Get
                    Return myGroup
                End Get
                Set(ByVal Value As Boolean)
                    myGroup = Value
                End Set
            End Property
            Public Property Program() As Boolean
                Get
                    Return myProgram
                End Get
                Set(ByVal Value As Boolean)
                    myProgram = Value
                End Set
            End Property

            Public Property Subject() As Boolean
                Get
                    Return mySubject
                End Get
                Set(ByVal Value As Boolean)
                    mySubject = Value
                End Set
            End Property
            Public Property Content() As Boolean
                Get
                    Return myContent
                End Get
                Set(ByVal Value As Boolean)
                    myContent = Value
                End Set
            End Property
            Public Property PrefixSuffix() As Boolean
                Get
                    Return myPrefixSuffix
                End Get
                Set(ByVal Value As Boolean)
                    myPrefixSuffix = Value
                End Set
            End Property

            Public Property Admin() As Boolean
                Get
                    Return myAdmin
                End Get
                Set(ByVal Value As Boolean)
                    myAdmin = Value
                End Set
            End Property
            ''' <summary>
            ''' True once at least one area flag is set. For example, setting only Group to True
            ''' makes it True, and clearing Group again makes it False provided no other flag is
            ''' set.
            ''' </summary>
            Public ReadOnly Property IsExistsEditedData() As Boolean
                Get
                    Return myAuth Or myAuthServer Or myTrack Or myUser Or myAbbr Or myGroup Or myProgram Or mySubject Or myContent Or myPrefixSuffix Or myAdmin
                End Get
            End Property
        End Class
#End Region


    End Class

End Namespace

#End Region
