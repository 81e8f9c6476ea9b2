' Holds the image adjustment settings as one XML-serializable object: a nested density shift
' object plus three level strings. Copy gives the new instance the density shift's own Copy and
' the same string values. Equals compares the density shift first and then the three strings, in
' that fixed order, and stops at the first difference. A field added here has to be added to both
' Copy and Equals.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	''' <summary>
	''' 非転送属性：画像調整
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
	Public Class CPermanentImageAdjust

#Region "Declarations"
        Private myDensityShift As New CDensityShift
		''' <summary>
		''' The strings start as empty text rather than Nothing, so Equals can call String.Equals on
		''' them and two fresh instances compare equal.
		''' </summary>
		Private myLevelType As String = ""
		Private myAeLevel As String = ""
        Private myAcsLevel As String = ""

#End Region 'Declarations

#Region "Properties"
		''' <summary>
		''' 濃度シフト
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property DensityShift() As CDensityShift
			Get
				Return myDensityShift
			End Get
			Set(ByVal Value As CDensityShift)
				myDensityShift = Value
			End Set
		End Property

		''' <summary>
		''' LevelType
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property LevelType() As String
			Get
				Return myLevelType
			End Get
			Set(ByVal Value As String)
				myLevelType = Value
			End Set
		End Property


		''' <summary>
		''' AeLevelType
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AeLevel() As String
			Get
				Return myAeLevel
			End Get
			Set(ByVal Value As String)
				myAeLevel = Value
		  End Set
        End Property

		''' <summary>
		''' AcsLevelType
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AcsLevel() As String
			Get
                Return myAcsLevel
			End Get
			Set(ByVal Value As String)
                myAcsLevel = Value
            End Set
        End Property
#End Region 'Properties

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentImageAdjust
            Dim objInfo As New CPermanentImageAdjust

            With objInfo
                ' Only DensityShift needs its own Copy; the strings can be shared because they are
                ' immutable.
                .DensityShift = DensityShift.Copy
                .LevelType = LevelType
                .AeLevel = AeLevel
                .AcsLevel = AcsLevel
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            With objInfo
                ' objInfo and DensityShift must not be Nothing. When the density shifts differ,
                ' the string fields are never examined.
                If Me.DensityShift.Equals(.DensityShift) = False Then
                    Return False
                ElseIf Me.LevelType.Equals(.LevelType) = False Then
                    Return False
                ElseIf Me.AeLevel.Equals(.AeLevel) = False Then
                    Return False
                ElseIf Me.AcsLevel.Equals(.AcsLevel) = False Then
                    Return False
                Else
                    ' True only when the density shift and all three strings match.
                    Return True
                End If
            End With
        End Function
#End Region 'Methods
    End Class
End Namespace
