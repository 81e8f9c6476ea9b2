Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Image adjustment settings, saved under the class name because no XmlType attribute is given.
    ''' The level strings start as empty text, and no range check is made on them here.
    ''' </summary>
    Public Class CPermanentImageAdjust

        ''' <summary>
        ''' density shift entity
        ''' </summary>
        ''' <remarks></remarks>
        Private myDensityShift As New CDensityShift

        ''' <summary>
        ''' level type
        ''' </summary>
        ''' <remarks></remarks>
        Private myLevelType As String = ""

        ''' <summary>
        ''' ae level
        ''' </summary>
        ''' <remarks></remarks>
        Private myAeLevel As String = ""

        ''' <summary>
        ''' acs level
        ''' </summary>
        ''' <remarks></remarks>
        Private myAcsLevel As String = ""

        ''' <summary>
        ''' Gets and sets Density Shift entity
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DensityShift() As CDensityShift
            Get
                ' The getter returns the live CDensityShift, not a copy. The setter accepts
                ' Nothing, which makes Copy and Equals throw.
                Return Me.myDensityShift
            End Get
            Set(ByVal Value As CDensityShift)
                Me.myDensityShift = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets Level Type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LevelType() As String
            Get
                Return Me.myLevelType
            End Get
            Set(ByVal Value As String)
                Me.myLevelType = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets AE Level
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AeLevel() As String
            Get
                Return Me.myAeLevel
            End Get
            Set(ByVal Value As String)
                Me.myAeLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets ACS Level
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AcsLevel() As String
            Get
                Return Me.myAcsLevel
            End Get
            Set(ByVal Value As String)
                Me.myAcsLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '   do nothing
        End Sub

        ''' <summary>
        ''' Copy this
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentImageAdjust
            ' DensityShift is duplicated through its own Copy. The level strings are immutable, so
            ' they are assigned directly.
            Dim objDest As New CPermanentImageAdjust
            With objDest
                .DensityShift = Me.DensityShift.Copy
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Return objDest
        End Function

        ''' <summary>
        ''' self compare
        ''' </summary>
        ''' <param name="objInfo">compare object</param>
        ''' <returns>is same value</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            ' objInfo must not be Nothing. The level fields start as "" rather than Nothing, so
            ' they compare without error unless a caller sets one to Nothing. Comparison is
            ' ordinal and case-sensitive.
            With objInfo
                '   densityshift
                If Me.DensityShift.Equals(.DensityShift) = False Then Return False
                '   Level type
                If Me.LevelType.Equals(.LevelType) = False Then Return False
                '   Ae Level
                If Me.AeLevel.Equals(.AeLevel) = False Then Return False
                '   ACS Level
                If Me.AcsLevel.Equals(.AcsLevel) = False Then Return False

            End With
            ' Reached only when the density shift and all three levels match.
            Return True
        End Function

    End Class
End Namespace
