' Models a scanner's status as four strings and derives an enum and a display label from the State
' text. StatusByEnum recognises seven fixed spellings and sends everything else, including empty
' or Nothing, to Unknown. GetStatusDisplayString builds on StatusByEnum, and Copy and Equals cover
' State, Detail, ErrorCode and Description.
Namespace AdminInfo.Status
    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Status")>
    Public Class CScannerStatus

#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Property "
        Private myState As String = ""
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property

        Private myDetail As String = ""
        Public Property Detail() As String
            Get
                Return myDetail
            End Get
            Set(ByVal Value As String)
                myDetail = Value
            End Set
        End Property

        Private myErrorCode As String = ""
        Public Property ErrorCode() As String
            Get
                Return myErrorCode
            End Get
            Set(ByVal Value As String)
                myErrorCode = Value
            End Set
        End Property

        Private myDescription As String = ""
        Public Property Description() As String
            Get
                Return myDescription
            End Get
            Set(ByVal Value As String)
                myDescription = Value
            End Set
        End Property
#End Region

#Region " Method "
        Public Function Copy() As CScannerStatus
            Dim objInfo As New CScannerStatus
            With objInfo
                .State = Me.State
                .Detail = Me.Detail
                .ErrorCode = Me.ErrorCode
                .Description = Me.Description
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Stops at the first unequal property, using exact, case-sensitive string comparison.
        ''' Calling with Nothing, or with any property of this instance set to Nothing, raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScannerStatus) As Boolean
            With objInfo
                If Not Me.State.Equals(.State) Then Return False
                If Not Me.Detail.Equals(.Detail) Then Return False
                If Not Me.ErrorCode.Equals(.ErrorCode) Then Return False
                If Not Me.Description.Equals(.Description) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Numbered implicitly from Attention = 0 to Unknown = 7, so inserting or moving a member
        ''' shifts the numbers of the members after it.
        ''' </summary>
        Public Enum EDeviceScannerStatus
            Attention
            Caution
            [Error1]
            [Error2]
            Fatal
            [NotReady]
            [Ready]
            Unknown
        End Enum

        Public ReadOnly Property StatusByEnum() As CScannerStatus.EDeviceScannerStatus
            Get
                ' The guard handles Nothing and "" up front, so a new or cleared object reports
                ' Unknown instead of reaching the Select.
                If (Me.myState Is Nothing OrElse Me.myState.Equals("")) Then
                    Return EDeviceScannerStatus.Unknown
                End If

                Select Case myState
                    Case "Attention"
                        Return EDeviceScannerStatus.Attention
                    Case "Caution"
                        Return EDeviceScannerStatus.Caution
                    Case "Error1"
                        Return EDeviceScannerStatus.Error1
                    Case "Error2"
                        Return EDeviceScannerStatus.Error2
                    Case "Fatal"
                        Return EDeviceScannerStatus.Fatal
                    Case "NotReady"
                        Return EDeviceScannerStatus.NotReady
                    Case "Ready"
                        Return EDeviceScannerStatus.Ready
                    ' Unlisted text, including "Unknown" itself, arrives here. A new enum member
                    ' must also get a Case above, or it is never produced.
                    Case Else
                        Return EDeviceScannerStatus.Unknown
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Only Ready omits the detail. For example, State "Ready" gives "Ready", while State
        ''' "Fatal" with Detail "Lamp" gives "Fatal(Lamp)". The &amp; operator treats a Nothing
        ''' Detail as empty, giving "Fatal()".
        ''' </summary>
        Public Function GetStatusDisplayString() As String
            If Me.StatusByEnum = EDeviceScannerStatus.Ready Then
                Return Me.State
            Else
                Return Me.State & "(" & Me.Detail & ")"
            End If
        End Function
#End Region

    End Class
End Namespace
