' Holds three fax original-width capability flags as strings; the first starts as "True" and the
' other two as "False". Copy and Equals handle the three strings in order. Each IsFaxOriginalWidth
' property gives a Boolean view of its flag, converting with CBool on read and CStr on write.
' Those views are excluded from XML serialization, so only the string form is written.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPaperCapability

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Property"
        ''' <summary>Original Width1</summary>
        Private myFaxOriginalWidth1 As String = CStr(True)
        ''' <summary>Original Width2</summary>
        Private myFaxOriginalWidth2 As String = CStr(False)
        ''' <summary>Original Width3</summary>
        Private myFaxOriginalWidth3 As String = CStr(False)

        ''' <summary>
        ''' XmlSerializer writes these string properties. Any text can be set here, but the Boolean
        ''' views below can only read values that CBool accepts.
        ''' </summary>
        Public Property FaxOriginalWidth1() As String
            Get
                Return myFaxOriginalWidth1
            End Get
            Set(ByVal value As String)
                myFaxOriginalWidth1 = value
            End Set
        End Property

        Public Property FaxOriginalWidth2() As String
            Get
                Return myFaxOriginalWidth2
            End Get
            Set(ByVal value As String)
                myFaxOriginalWidth2 = value
            End Set
        End Property

        Public Property FaxOriginalWidth3() As String
            Get
                Return myFaxOriginalWidth3
            End Get
            Set(ByVal value As String)
                myFaxOriginalWidth3 = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of CPaperCapability</returns>
        Public Function Copy() As CPaperCapability
            Dim newObj As New CPaperCapability
            With newObj
                .FaxOriginalWidth1 = FaxOriginalWidth1
                .FaxOriginalWidth2 = FaxOriginalWidth2
                .FaxOriginalWidth3 = FaxOriginalWidth3
            End With
            Return newObj
        End Function

#Region "Compare"
        ''' <summary>Compare two object of Paper Capability</summary>
        Public Overloads Function Equals(ByVal objInfo As CPaperCapability) As Boolean
            With objInfo
                ' Precondition: objInfo is not Nothing. This compares the stored strings, not the
                ' Boolean views, so "TRUE" and "True" differ here.
                If Not FaxOriginalWidth1.Equals(.FaxOriginalWidth1) Then
                    Return False
                End If
                If Not FaxOriginalWidth2.Equals(.FaxOriginalWidth2) Then
                    Return False
                End If
                If Not FaxOriginalWidth3.Equals(.FaxOriginalWidth3) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "Compare to Boolean"
        ''' <summary>
        ''' Compare FaxOriginalWidth1 to Boolean
        ''' </summary>
        <Global.System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth1() As Boolean
            Get
                ' CBool reads "True" or "False" in any letter case, and numeric strings, where
                ' nonzero is True. It throws InvalidCastException on other text, such as an empty
                ' string.
                Return CBool(myFaxOriginalWidth1)
            End Get
            Set(ByVal value As Boolean)
                ' Always writes "True" or "False". A flag set here therefore compares equal to a
                ' default that holds the same truth value.
                myFaxOriginalWidth1 = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Compare FaxOriginalWidth2 to Boolean
        ''' </summary>
        <Global.System.Xml.Serialization.XmlIgnore()> _
         Public Property IsFaxOriginalWidth2() As Boolean
            Get
                ' Same conversion as IsFaxOriginalWidth1, applied to the second width.
                Return CBool(myFaxOriginalWidth2)
            End Get
            Set(ByVal value As Boolean)
                myFaxOriginalWidth2 = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Compare FaxOriginalWidth3 to Boolean
        ''' </summary>
        <Global.System.Xml.Serialization.XmlIgnore()> _
         Public Property IsFaxOriginalWidth3() As Boolean
            Get
                ' Same conversion, applied to the third width.
                Return CBool(myFaxOriginalWidth3)
            End Get
            Set(ByVal value As Boolean)
                myFaxOriginalWidth3 = CStr(value)
            End Set
        End Property
#End Region

#End Region

    End Class
End Namespace
