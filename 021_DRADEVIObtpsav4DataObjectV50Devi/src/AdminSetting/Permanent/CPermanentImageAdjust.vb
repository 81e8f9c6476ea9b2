' Holds persistent image adjustment settings: a density shift object plus three levels kept as
' strings. With no XmlType attribute, XmlSerializer uses the class name as the type name. Copy
' deep-copies the density shift and assigns the strings directly, and Equals compares the same
' four members, returning False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CPermanentImageAdjust

        Private myDensityShift As CDensityShift = New CDensityShift
        ''' <summary>
        ''' The three level strings start empty rather than Nothing, so Equals can call instance
        ''' Equals on them in a new object without a null check.
        ''' </summary>
        Private myLevelType As String = ""
        Private myAeLevel As String = ""
        Private myAcsLevel As String = ""

        Public Property DensityShift() As CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal Value As CDensityShift)
                myDensityShift = Value
            End Set
        End Property

        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal Value As String)
                myLevelType = Value
            End Set
        End Property

        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal Value As String)
                myAeLevel = Value
            End Set
        End Property
        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal Value As String)
                myAcsLevel = Value
            End Set
        End Property

        Public Function Copy() As CPermanentImageAdjust
            Dim destination As New CPermanentImageAdjust
            With destination
                .DensityShift = Me.DensityShift.Copy
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Copy = destination
        End Function

        ''' <summary>
        ''' String comparison here is ordinal and case-sensitive. Overloads leaves Object.Equals as
        ''' reference equality, and objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            With objInfo
                If Not Me.DensityShift.Equals(.DensityShift) Then Return False
                If Not Me.LevelType.Equals(.LevelType) Then Return False
                If Not Me.AeLevel.Equals(.AeLevel) Then Return False
                If Not Me.AcsLevel.Equals(.AcsLevel) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
