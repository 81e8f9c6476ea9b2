Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' Class CSensor
    ''' </summary>
    ''' <remarks>Treated as data class</remarks>
    Public Class CSensor
#Region "Constant Value"
        ''' <summary>FullColor</summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"
#End Region

#Region "Member variable"

        ''' <summary>D ColorSpace</summary>
        Private myColorSpace As String = COLORSPACE_COLOR
#End Region

#Region "Property"
        ''' <summary>
        ''' R ColorSpace
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property ColorSpace() As String
            Get
                ' With no XmlType attribute, the XML type keeps the class name. ColorSpace starts
                ' as "FullColor", so a new sensor, or one read from XML without a ColorSpace
                ' element, reports IsColor as True.
                Return myColorSpace
            End Get
            Set(ByVal Value As String)
                myColorSpace = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy Method (deep copy)
        ''' </summary>
        ''' <returns>Copy object</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSensor
            Dim objWork As New CSensor
            objWork.ColorSpace = ColorSpace
            Return objWork
        End Function

        ''' <summary>
        ''' Determine whether this object and the specified object are equivalent.
        ''' </summary>
        ''' <param name="objInfo">Target object to compare against.</param>
        ''' <returns>True is returned if values of the properties are equal. overwise False is returned.</returns>
        ''' <remarks>If object itself are equivalent, use ReferenceEquals method.</remarks>
        Public Overloads Function Equals(ByVal objInfo As CSensor) As Boolean
            ' objInfo and this ColorSpace must not be Nothing. The comparison is ordinal and
            ' case-sensitive.
            If ColorSpace.Equals(objInfo.ColorSpace) = False Then
                Return False
            End If
            Return True
        End Function


        ''' <summary>
        ''' IsColor
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property IsColor() As Boolean
            Get
                ' Only the exact, case-sensitive "FullColor" counts as colour: "fullcolor",
                ' "Gray", "" and Nothing all give False. Being read-only, this property is not
                ' written by XmlSerializer.
                If (myColorSpace Is Nothing) OrElse (String.Empty.Equals(myColorSpace)) Then
                    Return False
                ElseIf COLORSPACE_COLOR.Equals(myColorSpace) Then
                    Return True
                End If
                Return False
            End Get
        End Property
#End Region
    End Class
End Namespace
