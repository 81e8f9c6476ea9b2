' Holds the persistent image adjustment settings: a density shift object and three level strings.
' The class has no XmlType attribute, so XmlSerializer uses the class name as the type name. Copy
' duplicates the density shift through its own Copy and assigns the strings directly. Equals
' compares all four members in turn and returns False at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
	Public Class CPermanentImageAdjust
        Private myDensityShift As Parameter.CDensityShift = New Parameter.CDensityShift()
        ''' <summary>
        ''' These start as empty strings instead of Nothing, which Equals requires because it calls
        ''' Equals on each one directly.
        ''' </summary>
        Private myLevelType As String = ""
        Private myAeLevel As String = ""
        Private myAcsLevel As String = ""

        Public Property DensityShift() As Parameter.CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal value As Parameter.CDensityShift)
                myDensityShift = value
            End Set
        End Property

        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal value As String)
                myLevelType = value
            End Set
        End Property

        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal value As String)
                myAeLevel = value
            End Set
        End Property

        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal value As String)
                myAcsLevel = value
            End Set
        End Property

        Public Sub New()
        End Sub

		Public Function Copy() As CPermanentImageAdjust
			Dim objCopy As CPermanentImageAdjust = New CPermanentImageAdjust()

			With objCopy
                .DensityShift = DensityShift.Copy()
                .LevelType = LevelType
                .AeLevel = AeLevel
                .AcsLevel = AcsLevel
			End With

			Return objCopy
		End Function

		''' <summary>
		''' objInfo must not be Nothing. String comparison is ordinal and case-sensitive, so level
		''' text differing only in letter case counts as a mismatch.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
			With objInfo
                If Not (DensityShift.Equals(.DensityShift)) Then Return False
                If Not (LevelType.Equals(.LevelType)) Then Return False
                If Not (AeLevel.Equals(.AeLevel)) Then Return False
                If Not (AcsLevel.Equals(.AcsLevel)) Then Return False
			End With

			Return True
		End Function
	End Class
End Namespace
