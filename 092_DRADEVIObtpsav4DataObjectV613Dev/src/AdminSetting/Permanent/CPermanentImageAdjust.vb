' Holds permanent image-adjustment settings: a nested density-shift group plus three level values
' kept as text. No XmlType attribute is applied, so XmlSerializer uses the class name as the type
' name. Copy duplicates the density group through its own Copy and shares the strings, while
' Equals compares the same four members and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' IMAGEADJUST_情報
    ''' </summary>
    Public Class CPermanentImageAdjust

        Private myDensityShift As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CDensityShift
        Public Property DensityShift As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CDensityShift)
                myDensityShift = value
            End Set
        End Property

        ''' <summary>
        ''' The level values start as non-Nothing strings, so Equals can call String.Equals on them
        ''' unless a caller has assigned Nothing.
        ''' </summary>
        Private myLevelType As String = ""
        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(value As String)
                myLevelType = value
            End Set
        End Property

        Private myAeLevel As String = ""
        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(value As String)
                myAeLevel = value
            End Set
        End Property

        Private myAcsLevel As String = ""
        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(value As String)
                myAcsLevel = value
            End Set
        End Property

        ''' <summary>
        ''' The density group must be non-Nothing, because its Copy is called directly.
        ''' </summary>
        Public Function Copy() As CPermanentImageAdjust
            Dim objCopy As New CPermanentImageAdjust
            objCopy.DensityShift = Me.DensityShift.Copy
            objCopy.LevelType = Me.LevelType
            objCopy.AeLevel = Me.AeLevel
            objCopy.AcsLevel = Me.AcsLevel
            Return objCopy
        End Function

        ''' <summary>
        ''' Comparison is exact and case-sensitive for the three strings. The density group uses its
        ''' own Equals, and objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(objInfo As CPermanentImageAdjust) As Boolean
            Dim objTarget As CPermanentImageAdjust = objInfo
            If Not Me.DensityShift.Equals(objTarget.DensityShift) Then
                Return False
            End If
            If Not Me.LevelType.Equals(objTarget.LevelType) Then
                Return False
            End If
            If Not Me.AeLevel.Equals(objTarget.AeLevel) Then
                Return False
            End If
            If Not Me.AcsLevel.Equals(objTarget.AcsLevel) Then
                Return False
            End If
            objTarget = Nothing
            Return True
        End Function


    End Class

End Namespace
