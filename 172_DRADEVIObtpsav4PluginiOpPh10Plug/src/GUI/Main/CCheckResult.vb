' Records, for each settings area of the restore wizard, whether that area has an error and
' whether it was edited. A CCheckResult owns one CError and one CEdited. Each holds eleven
' independent Boolean flags that start False and are set by callers through plain properties, plus
' one read-only summary that is True when any of its flags is set. Error and edit state are kept
' apart, so marking an area edited never marks it as failed. No method clears the flags, so they
' keep their values until a caller sets them back.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth

Namespace GUI.Main

    ''' <summary>
    ''' Class for tracking result with error or edited status of settings/data on Restore wizard
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCheckResult

        ''' <summary>
        ''' Both objects are created with the CCheckResult, so a new instance can be queried at once
        ''' and reports no errors and no edits. As public fields, callers can also replace them.
        ''' </summary>
        Public Errors As New CError()
        Public Edited As New CEdited()

#Region "Error Result"
        Public Class CError
            ''' <summary>
            ''' Every backing field starts False, so IsExistsErrorData is False until at least one
            ''' property is set to True.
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
            ''' Each property reads or writes only its own backing field, with no validation and no
            ''' effect on the other flags. The summary sees the change only the next time it is
            ''' read.
            ''' </summary>
            Property Auth() As Boolean
                Get
                    Return myAuth
                End Get
                Set(ByVal value As Boolean)
                    myAuth = value
                End Set
            End Property

            Property AuthServer() As Boolean
                Get
                    Return myAuthServer
                End Get
                Set(ByVal value As Boolean)
                    myAuthServer = value
                End Set
            End Property

            Property Track() As Boolean
                Get
                    Return myTrack
                End Get
                Set(ByVal value As Boolean)
                    myTrack = value
                End Set
            End Property

            Property User() As Boolean
                Get
                    Return myUser
                End Get
                Set(ByVal value As Boolean)
                    myUser = value
                End Set
            End Property

            Property Abbr() As Boolean
                Get
                    Return myAbbr
                End Get
                Set(ByVal value As Boolean)
                    myAbbr = value
                End Set
            End Property

            Property Group() As Boolean
                Get
                    Return myGroup
                End Get
                Set(ByVal value As Boolean)
                    myGroup = value
                End Set
            End Property

            Property Program() As Boolean
                Get
                    Return myProgram
                End Get
                Set(ByVal value As Boolean)
                    myProgram = value
                End Set
            End Property

            Property Subject() As Boolean
                Get
                    Return mySubject
                End Get
                Set(ByVal value As Boolean)
                    mySubject = value
                End Set
            End Property

            Property Content() As Boolean
                Get
                    Return myContent
                End Get
                Set(ByVal value As Boolean)
                    myContent = value
                End Set
            End Property

            Property PrefixSuffix() As Boolean
                Get
                    Return myPrefixSuffix
                End Get
                Set(ByVal value As Boolean)
                    myPrefixSuffix = value
                End Set
            End Property

            Property Admin() As Boolean
                Get
                    Return myAdmin
                End Get
                Set(ByVal value As Boolean)
                    myAdmin = value
                End Set
            End Property

            ''' <summary>
            ''' Computed on every read rather than stored, so it always reflects the current flags.
            ''' </summary>
            Public ReadOnly Property IsExistsErrorData() As Boolean
                Get
                    ' Or evaluates all eleven flags: if only Group is True the result is True, and
                    ' only when all eleven are False is it False. A flag added to this class
                    ' counts only if it is also added to this expression.
                    Return (myAuth Or myAuthServer Or myTrack Or myUser Or myAbbr Or _
                            myGroup Or myProgram Or mySubject Or myContent Or myPrefixSuffix Or myAdmin)
                End Get
            End Property
        End Class
#End Region 'Error Result

#Region "Edited Result"
        ''' <summary>
        ''' Has the same eleven flags as CError but separate storage, so the two results for one
        ''' area can differ, for example edited but without error.
        ''' </summary>
        Public Class CEdited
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
            ''' As in CError, each property touches only its own field, and setting one here does
            ''' not change the matching flag in Errors.
            ''' </summary>
            Property Auth() As Boolean
                Get
                    Return myAuth
                End Get
                Set(ByVal value As Boolean)
                    myAuth = value
                End Set
            End Property

            Property AuthServer() As Boolean
                Get
                    Return myAuthServer
                End Get
                Set(ByVal value As Boolean)
                    myAuthServer = value
                End Set
            End Property

            Property Track() As Boolean
                Get
                    Return myTrack
                End Get
                Set(ByVal value As Boolean)
                    myTrack = value
                End Set
            End Property

            Property User() As Boolean
                Get
                    Return myUser
                End Get
                Set(ByVal value As Boolean)
                    myUser = value
                End Set
            End Property

            Property Abbr() As Boolean
                Get
                    Return myAbbr
                End Get
                Set(ByVal value As Boolean)
                    myAbbr = value
                End Set
            End Property

            Property Group() As Boolean
                Get
                    Return myGroup
                End Get
                Set(ByVal value As Boolean)
                    myGroup = value
                End Set
            End Property

            Property Program() As Boolean
                Get
                    Return myProgram
                End Get
                Set(ByVal value As Boolean)
                    myProgram = value
                End Set
            End Property

            Property Subject() As Boolean
                Get
                    Return mySubject
                End Get
                Set(ByVal value As Boolean)
                    mySubject = value
                End Set
            End Property

            Property Content() As Boolean
                Get
                    Return myContent
                End Get
                Set(ByVal value As Boolean)
                    myContent = value
                End Set
            End Property

            Property PrefixSuffix() As Boolean
                Get
                    Return myPrefixSuffix
                End Get
                Set(ByVal value As Boolean)
                    myPrefixSuffix = value
                End Set
            End Property

            Property Admin() As Boolean
                Get
                    Return myAdmin
                End Get
                Set(ByVal value As Boolean)
                    myAdmin = value
                End Set
            End Property

            ''' <summary>
            ''' Like IsExistsErrorData, recomputed from the flags on each read, so a caller that
            ''' sets a flag sees the summary change at once.
            ''' </summary>
            Public ReadOnly Property IsExistsEditedData() As Boolean
                Get
                    ' With Auth and PrefixSuffix True and the rest False, the result is True. A
                    ' new edit flag must be added here too to be counted.
                    Return (myAuth Or myAuthServer Or myTrack Or myUser Or myAbbr Or _
                            myGroup Or myProgram Or mySubject Or myContent Or myPrefixSuffix Or myAdmin)
                End Get
            End Property
        End Class
#End Region 'Edited Result

    End Class

End Namespace
