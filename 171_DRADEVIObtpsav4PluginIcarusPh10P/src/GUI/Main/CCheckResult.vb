' Records, for one check run, which of seventeen setting categories hold errors and which were
' edited, as two parallel sets of boolean flags. CCheckResult creates one CError and one CEdited
' together, and callers set individual flags through their properties. Every flag starts False.
' IsExistsErrorData and IsExistsEditedData each OR all seventeen flags, so one True flag is enough
' for that summary to report True. The two flag sets are kept separately and never read each
' other.
Namespace GUI.Main

    Public Class CCheckResult

        ''' <summary>
        ''' One flag per category; True marks that category as having error data. Only the property
        ''' setters change the flags after construction.
        ''' </summary>
        Public Class CError

            ''' <summary>
            ''' Adding a category means adding a field here, resetting it in New, exposing it as a
            ''' property and adding it to IsExistsErrorData. Without that last step, the flag is
            ''' stored but never counted in the summary.
            ''' </summary>
            Private myAdmin As Boolean
            Private myAuth As Boolean
            Private myAuthServer As Boolean
            Private myTrack As Boolean
            Private myUser As Boolean
            Private myAbbr As Boolean
            Private myGroup As Boolean
            Private myProgram As Boolean
            Private mySubject As Boolean
            Private myContent As Boolean
            Private myPrefixSuffix As Boolean
            Private myProgramPageName As Boolean
            Private myOperationLevel As Boolean
            Private myAuthServerDetail As Boolean
            Private myAuthDataSearch As Boolean
            Private myPrintEasyAuth As Boolean
            Private myCardInformationWriteSetting As Boolean

            ''' <summary>
            ''' Every flag is set to False, so a new CError reports IsExistsErrorData = False until
            ''' a setter stores True.
            ''' </summary>
            Public Sub New()
                MyBase.New()

                Me.myAuth = False
                Me.myAuthServer = False
                Me.myTrack = False
                Me.myUser = False
                Me.myAbbr = False
                Me.myGroup = False
                Me.myProgram = False
                Me.mySubject = False
                Me.myContent = False
                Me.myPrefixSuffix = False
                Me.myAdmin = False
                Me.myProgramPageName = False
                Me.myOperationLevel = False
                Me.myAuthServerDetail = False
                Me.myAuthDataSearch = False
                Me.myPrintEasyAuth = False
                Me.myCardInformationWriteSetting = False

            End Sub

            ''' <summary>
            ''' The properties only read and write the field, with no validation and no event.
            ''' Setting False clears the flag again, so the summary always reflects the latest value
            ''' written.
            ''' </summary>
            Public Property Auth() As Boolean
                Get
                    Return Me.myAuth
                End Get

                Set(ByVal value As Boolean)
                    Me.myAuth = value
                End Set
            End Property

            Public Property AuthServer() As Boolean
                Get
                    Return Me.myAuthServer
                End Get

                Set(ByVal value As Boolean)
                    Me.myAuthServer = value
                End Set
            End Property

            Public Property Track() As Boolean
                Get
                    Return Me.myTrack
                End Get

                Set(ByVal value As Boolean)
                    Me.myTrack = value
                End Set
            End Property
            Public Property User() As Boolean
                Get
                    Return Me.myUser
                End Get

                Set(ByVal value As Boolean)
                    Me.myUser = value
                End Set
            End Property
            Public Property Abbr() As Boolean
                Get
                    Return Me.myAbbr
                End Get

                Set(ByVal value As Boolean)
                    Me.myAbbr = value
                End Set
            End Property
            Public Property Group() As Boolean
                Get
                    Return Me.myGroup
                End Get

                Set(ByVal value As Boolean)
                    Me.myGroup = value
                End Set
            End Property
            Public Property Program() As Boolean
                Get
                    Return Me.myProgram
                End Get

                Set(ByVal value As Boolean)
                    Me.myProgram = value
                End Set
            End Property
            Public Property Subject() As Boolean
                Get
                    Return Me.mySubject
                End Get

                Set(ByVal value As Boolean)
                    Me.mySubject = value
                End Set
            End Property
            Public Property Content() As Boolean
                Get
                    Return Me.myContent
                End Get

                Set(ByVal value As Boolean)
                    Me.myContent = value
                End Set
            End Property
            Public Property PrefixSuffix() As Boolean
                Get
                    Return Me.myPrefixSuffix
                End Get

                Set(ByVal value As Boolean)
                    Me.myPrefixSuffix = value
                End Set
            End Property
            Public Property Admin() As Boolean
                Get
                    Return Me.myAdmin
                End Get

                Set(ByVal value As Boolean)
                    Me.myAdmin = value
                End Set
            End Property
            Public Property ProgramPageName() As Boolean
                Get
                    Return Me.myProgramPageName
                End Get

                Set(ByVal value As Boolean)
                    Me.myProgramPageName = value
                End Set
            End Property
            Public Property OperationLevel() As Boolean
                Get
                    Return Me.myOperationLevel
                End Get

                Set(ByVal value As Boolean)
                    Me.myOperationLevel = value
                End Set
            End Property
            Public Property AuthServerDetail() As Boolean
                Get
                    Return Me.myAuthServerDetail
                End Get

                Set(ByVal value As Boolean)
                    Me.myAuthServerDetail = value
                End Set
            End Property

            ''' <summary>
            ''' Like every other flag here, AuthDataSearch is part of the IsExistsErrorData
            ''' expression.
            ''' </summary>
            Public Property AuthDataSearch() As Boolean
                Get
                    Return Me.myAuthDataSearch
                End Get

                Set(ByVal value As Boolean)
                    Me.myAuthDataSearch = value
                End Set
            End Property
            Public Property PrintEasyAuth() As Boolean
                Get
                    Return Me.myPrintEasyAuth
                End Get

                Set(ByVal value As Boolean)
                    Me.myPrintEasyAuth = value
                End Set
            End Property
            ''' <summary>
            ''' This is the last term in the IsExistsErrorData expression. When it is the only True
            ''' flag, every earlier OrElse operand is evaluated before the summary turns True.
            ''' </summary>
            Public Property CardInformationWriteSetting() As Boolean
                Get
                    Return Me.myCardInformationWriteSetting
                End Get

                Set(ByVal value As Boolean)
                    Me.myCardInformationWriteSetting = value
                End Set
            End Property
            ''' <summary>
            ''' Computed on every read from the current fields, not cached. For example, with only
            ''' Track = True, the OrElse chain stops at the third operand and returns True; with all
            ''' seventeen False it falls through to False.
            ''' </summary>
            Public ReadOnly Property IsExistsErrorData() As Boolean
                Get
                    If Me.myAuth OrElse Me.myAuthServer _
                        OrElse Me.myTrack OrElse Me.myUser _
                        OrElse Me.myAbbr OrElse Me.myGroup OrElse Me.myProgram _
                        OrElse Me.mySubject OrElse Me.myContent OrElse Me.myPrefixSuffix _
                        OrElse Me.myAdmin OrElse Me.myProgramPageName OrElse Me.myOperationLevel _
                        OrElse Me.myAuthServerDetail OrElse Me.myAuthDataSearch OrElse Me.myPrintEasyAuth OrElse Me.myCardInformationWriteSetting Then
                        Return True
                    End If
                    ' Reached only when all seventeen flags are False, as for an object freshly
                    ' built by New.
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Same seventeen category names as CError, but a separate type with no shared base. A
        ''' category can therefore be marked edited without being marked in error, or the reverse,
        ''' and each summary sees only its own flags.
        ''' </summary>
        Public Class CEdited

            ''' <summary>
            ''' Keep this field list in step with CError and with IsExistsEditedData below. A field
            ''' missing from the summary expression is never reported as edited.
            ''' </summary>
            Private myAdmin As Boolean
            Private myAuth As Boolean
            Private myAuthServer As Boolean
            Private myTrack As Boolean
            Private myUser As Boolean
            Private myAbbr As Boolean
            Private myGroup As Boolean
            Private myProgram As Boolean
            Private mySubject As Boolean
            Private myContent As Boolean
            Private myPrefixSuffix As Boolean
            Private myProgramPageName As Boolean
            Private myOperationLevel As Boolean
            Private myAuthServerDetail As Boolean
            Private myAuthDataSearch As Boolean
            Private myPrintEasyAuth As Boolean
            Private myCardInformationWriteSetting As Boolean

            ''' <summary>
            ''' All flags begin False, so a fresh CEdited reports no edited data.
            ''' </summary>
            Public Sub New()
                MyBase.New()

                Me.myAuth = False
                Me.myAuthServer = False
                Me.myTrack = False
                Me.myUser = False
                Me.myAbbr = False
                Me.myGroup = False
                Me.myProgram = False
                Me.mySubject = False
                Me.myContent = False
                Me.myPrefixSuffix = False
                Me.myAdmin = False
                Me.myProgramPageName = False
                Me.myOperationLevel = False
                Me.myAuthServerDetail = False
                Me.myAuthDataSearch = False
                Me.myPrintEasyAuth = False
                Me.myCardInformationWriteSetting = False

            End Sub

            ''' <summary>
            ''' As in CError, the accessors only pass the value through. Writing False removes that
            ''' category from the edited summary.
            ''' </summary>
            Public Property Auth() As Boolean
                Get
                    Return Me.myAuth
                End Get

                Set(ByVal value As Boolean)
                    Me.myAuth = value
                End Set
            End Property

            Public Property AuthServer() As Boolean
                Get
                    Return Me.myAuthServer
                End Get

                Set(ByVal value As Boolean)
                    Me.myAuthServer = value
                End Set
            End Property

            Public Property Track() As Boolean
                Get
                    Return Me.myTrack
                End Get

                Set(ByVal value As Boolean)
                    Me.myTrack = value
                End Set
            End Property
            Public Property User() As Boolean
                Get
                    Return Me.myUser
                End Get

                Set(ByVal value As Boolean)
                    Me.myUser = value
                End Set
            End Property
            Public Property Abbr() As Boolean
                Get
                    Return Me.myAbbr
                End Get

                Set(ByVal value As Boolean)
                    Me.myAbbr = value
                End Set
            End Property
            Public Property Group() As Boolean
                Get
                    Return Me.myGroup
                End Get

                Set(ByVal value As Boolean)
                    Me.myGroup = value
                End Set
            End Property
            Public Property Program() As Boolean
                Get
                    Return Me.myProgram
                End Get

                Set(ByVal value As Boolean)
                    Me.myProgram = value
                End Set
            End Property
            Public Property Subject() As Boolean
                Get
                    Return Me.mySubject
                End Get

                Set(ByVal value As Boolean)
                    Me.mySubject = value
                End Set
            End Property
            Public Property Content() As Boolean
                Get
                    Return Me.myContent
                End Get

                Set(ByVal value As Boolean)
                    Me.myContent = value
                End Set
            End Property
            Public Property PrefixSuffix() As Boolean
                Get
                    Return Me.myPrefixSuffix
                End Get

                Set(ByVal value As Boolean)
                    Me.myPrefixSuffix = value
                End Set
            End Property
            Public Property Admin() As Boolean
                Get
                    Return Me.myAdmin
                End Get

                Set(ByVal value As Boolean)
                    Me.myAdmin = value
                End Set
            End Property
            Public Property ProgramPageName() As Boolean
                Get
                    Return Me.myProgramPageName
                End Get

                Set(ByVal value As Boolean)
                    Me.myProgramPageName = value
                End Set
            End Property
            Public Property OperationLevel() As Boolean
                Get
                    Return Me.myOperationLevel
                End Get

                Set(ByVal value As Boolean)
                    Me.myOperationLevel = value
                End Set
            End Property
            Public Property AuthServerDetail() As Boolean
                Get
                    Return Me.myAuthServerDetail
                End Get

                Set(ByVal value As Boolean)
                    Me.myAuthServerDetail = value
                End Set
            End Property

            ''' <summary>
            ''' AuthDataSearch, like each flag in this class, also appears in the IsExistsEditedData
            ''' expression.
            ''' </summary>
            Public Property AuthDataSearch() As Boolean
                Get
                    Return Me.myAuthDataSearch
                End Get

                Set(ByVal value As Boolean)
                    Me.myAuthDataSearch = value
                End Set
            End Property
            Public Property PrintEasyAuth() As Boolean
                Get
                    Return Me.myPrintEasyAuth
                End Get

                Set(ByVal value As Boolean)
                    Me.myPrintEasyAuth = value
                End Set
            End Property
            ''' <summary>
            ''' Last edited flag. It is included in IsExistsEditedData as the final OrElse operand.
            ''' </summary>
            Public Property CardInformationWriteSetting() As Boolean
                Get
                    Return Me.myCardInformationWriteSetting
                End Get

                Set(ByVal value As Boolean)
                    Me.myCardInformationWriteSetting = value
                End Set
            End Property
            ''' <summary>
            ''' Same short-circuit OR over the seventeen edited flags as IsExistsErrorData,
            ''' re-evaluated on each read. For example, setting only Admin = True makes this return
            ''' True, while Errors.IsExistsErrorData on the owning CCheckResult stays False.
            ''' </summary>
            Public ReadOnly Property IsExistsEditedData() As Boolean
                Get
                    If Me.myAuth OrElse Me.myAuthServer _
                        OrElse Me.myTrack OrElse Me.myUser _
                        OrElse Me.myAbbr OrElse Me.myGroup OrElse Me.myProgram _
                        OrElse Me.mySubject OrElse Me.myContent OrElse Me.myPrefixSuffix _
                        OrElse Me.myAdmin OrElse Me.myProgramPageName OrElse Me.myOperationLevel _
                        OrElse Me.myAuthServerDetail OrElse Me.myAuthDataSearch OrElse Me.myPrintEasyAuth OrElse Me.myCardInformationWriteSetting Then
                        Return True
                    End If
                    ' Returned only when no edited flag is set.
                    Return False
                End Get
            End Property

        End Class


        ''' <summary>
        ''' Public fields rather than properties, so callers can read, mutate or replace either
        ''' object directly. Both start as all-False instances created in New.
        ''' </summary>
        Public Errors As Main.CCheckResult.CError
        Public Edited As Main.CCheckResult.CEdited

        ''' <summary>
        ''' Both flag objects are created here, so neither field is Nothing after construction
        ''' unless a caller assigns it later.
        ''' </summary>
        Public Sub New()
            Me.Errors = New CError()
            Me.Edited = New CEdited()
        End Sub


    End Class
End Namespace
