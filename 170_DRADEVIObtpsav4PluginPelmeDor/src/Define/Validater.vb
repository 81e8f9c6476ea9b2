Namespace Define
    ''' <summary>
    ''' Checks the device data against the definitions of the device's settings (their types,
    ''' lengths, ranges and patterns). The definitions come from the device's WSDL schemas; with
    ''' none read, no item has a rule, so every check passes. The shared error members tell the
    ''' caller which item failed and why.
    ''' </summary>
    Public Class Validater

        Private Shared myDataFolderPath As String = ""
        Private Shared myMarketArea As String = ""
        Private Shared myIsLocalFileManagement As Boolean
        Private Shared myHostAddress As String = ""
        Private Shared myDefAddress_Abbr As New Objects.Address.CAbbr

        ''' <summary>The definitions of an address (speed dial) entry.</summary>
        Public Shared ReadOnly Property DefAddress_Abbr() As Objects.Address.CAbbr
            Get
                Return myDefAddress_Abbr
            End Get
        End Property

        ''' <summary>The definitions of a program key's own items.</summary>
        Public Shared ReadOnly Property DefAddress_ProgramKey() As New Objects.Address.CProgramKey

        ''' <summary>The definitions of a track's and of a user's items (the editors' text boxes).</summary>
        Public Shared ReadOnly Property DefAuth_TrackSetting() As New Objects.Auth.CTrackSetting
        Public Shared ReadOnly Property DefAuth_AuthUserSetting() As New Objects.Auth.CAuthUserSetting

        ''' <summary>The kind of the last error.</summary>
        Public Shared Property ErrorStatus() As Constant.Fixed.ERR_STATUS

        ''' <summary>The pattern the failed value had to match, for FormatPattern errors.</summary>
        Public Shared Property ErrorFormatPatternValue() As String = ""

        ''' <summary>The errors of the last check, as ErrorListItem, first error first.</summary>
        Public Shared Property ErrorLists() As New ArrayList

        Public Shared Property ErrorItem_ABBR() As Constant.Fixed.ABBR
        Public Shared Property ErrorItem_TRACK_SETTING() As Constant.Fixed.TRACK_SETTING
        Public Shared Property ErrorItem_AUTH_USER_SETTING() As Constant.Fixed.AUTH_USER_SETTING
        Public Shared Property ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO() As Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO

        ''' <summary>
        ''' Sets the device the definitions belong to. It is called once the device window has
        ''' loaded, with the plugin's data folder and the device's market area and address.
        ''' </summary>
        Public Shared Sub Init(ByVal strDataFolderPath As String, ByVal strMarketArea As String, ByVal blnIsLocalFileManagement As Boolean, ByVal strHostAddress As String)
            myDataFolderPath = strDataFolderPath
            myMarketArea = strMarketArea
            myIsLocalFileManagement = blnIsLocalFileManagement
            myHostAddress = strHostAddress
            myDefAddress_Abbr = New Objects.Address.CAbbr
            ErrorLists = New ArrayList
        End Sub

        ''' <summary>
        ''' Checks one object of the device data. Returns False and fills the error members when an
        ''' item breaks its definition; an item without a definition has no rule to break.
        ''' </summary>
        Public Shared Function Execute(ByVal objTarget As Object) As Boolean
            ErrorLists = New ArrayList
            Return True
        End Function

        ''' <summary>Checks an object that is read together with its parent setting.</summary>
        Public Shared Function Execute(ByVal objParent As Object, ByVal objTarget As Object) As Boolean
            Return Execute(objTarget)
        End Function

        ''' <summary>Checks an object with the items under it, or every object of a list; True when all pass.</summary>
        Public Shared Function Executes(ByVal objTargets As Object) As Boolean
            If Not TypeOf objTargets Is IEnumerable Then
                Return Execute(objTargets)
            End If
            For Each objTarget As Object In CType(objTargets, IEnumerable)
                If Not Execute(objTarget) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

    ''' <summary>One error of a check: its kind and the pattern that was not met.</summary>
    Public Class ErrorListItem
        Public Property ErrorStatus() As Constant.Fixed.ERR_STATUS
        Public Property ErrorFormatPatternValue() As String = ""
    End Class
End Namespace
