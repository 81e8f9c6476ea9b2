Namespace AdminSetting.Permanent
    ''' <summary>
    ''' permanent image adjust DataObjectV55
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	[Administrator]	4/26/2005 10:13:31	Created
    ''' </history>
    Public Class CPermanentImageAdjust

#Region "Member"

        ''' <summary>
        ''' With no XmlType attribute, XmlSerializer uses the class name as the XML type name.
        ''' Fields start as a new DensityShift and empty strings rather than Nothing, so Copy and
        ''' Equals work on a fresh instance. Setting any property to Nothing makes them throw
        ''' NullReferenceException.
        ''' </summary>
        Private myDensityShift As New Parameter.CDensityShift

        Private myLevelType As String = ""


        Private myAeLevel As String = ""


        Private myAcsLevel As String = ""


#End Region
#Region "Property"
        ''' <summary>
        ''' Gets or sets DensityShift
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Property DensityShift() As Parameter.CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal Value As Parameter.CDensityShift)
                myDensityShift = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets LevelType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal Value As String)
                myLevelType = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets AeLevel
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal Value As String)
                myAeLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets AcsLevel
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal Value As String)
                myAcsLevel = Value
            End Set
        End Property

#End Region


#Region "Method"


        ''' <summary>
        ''' copy method
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Function Copy() As CPermanentImageAdjust

            ' DensityShift goes through its own Copy so the clone does not hold this instance's
            ' reference. The immutable strings are assigned directly.
            Dim objInfo As New CPermanentImageAdjust

            With objInfo

                .DensityShift = Me.DensityShift.Copy()
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel

            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' Equals method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean


            ' Returns False at the first difference. objInfo must not be Nothing, and string
            ' levels compare ordinally, so values differing only in case are not equal.
            With objInfo

                If Not Me.DensityShift.Equals(.DensityShift) Then
                    Return False
                End If

                If Not Me.LevelType.Equals(.LevelType) Then
                    Return False
                End If

                If Not Me.AeLevel.Equals(.AeLevel) Then
                    Return False
                End If

                If Not Me.AcsLevel.Equals(.AcsLevel) Then
                    Return False
                End If

            End With

            Return True

        End Function


#End Region


    End Class
End Namespace
