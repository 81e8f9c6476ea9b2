' A type-and-count pair for one copy-page counter, serializable to XML. Copy duplicates both
' strings into a new instance, and Equals compares Type then Count.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' Copy Pages Counter Information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.Counter.Parameter")>
    Public Class CCopyCounterInfo

        Private myType As String = ""
        ''' <summary>
        ''' Count is kept as text, so Equals compares the digits literally: "0100" and "100" are not
        ''' equal even though they name the same number.
        ''' </summary>
        Private myCount As String = ""

        ''' <summary>
        ''' Get/Set Type (Full/Color/One-Color/Black and White)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Count (0-999999999
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal value As String)
                Me.myCount = value
            End Set
        End Property

        '
        ' Construcor
        '
        Public Sub New()

        End Sub

        ''
        '' Operator
        ''
        Public Function Copy() As CCopyCounterInfo

            ' Both properties are strings, so plain assignment is enough for the copy to stay
            ' independent of the source.
            Dim objInfo As New CCopyCounterInfo
            Dim objTarget = objInfo

            objTarget.Type = Me.Type
            objTarget.Count = Me.Count

            Copy = objInfo

        End Function

        '
        ' Operator
        '
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean

            Dim objOther As CCopyCounterInfo

            objOther = objInfo


            ' The argument must not be Nothing; Count is only checked once Type matched, and both
            ' comparisons are ordinal and case-sensitive.
            If Not (Me.Type.Equals(objOther.Type)) Then
                Equals = False
            ElseIf Not (Me.Count.Equals(objOther.Count)) Then
                Equals = False
            Else
                Equals = True
            End If

        End Function

    End Class

End Namespace
