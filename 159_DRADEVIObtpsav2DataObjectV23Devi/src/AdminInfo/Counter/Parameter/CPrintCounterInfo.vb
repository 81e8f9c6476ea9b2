' One print-page counter as a Type string and a Count string, XML-serializable. Copy transfers
' both strings to a new instance, and Equals requires both to match exactly.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' Print Pages Counter Information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.Counter.Parameter")>
    Public Class CPrintCounterInfo

        Private myType As String = ""
        ''' <summary>
        ''' Count is text rather than a number, so nothing here enforces a range; a value outside
        ''' 0-999999999, or one that is not numeric, is stored unchanged.
        ''' </summary>
        Private myCount As String = ""

        ''' <summary>
        ''' Get/Set Type (Color/Black and White)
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
        ''' Get/Set Count (0-999999999)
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
        Public Function Copy() As CPrintCounterInfo

            ' The new instance's "" defaults are both overwritten, so the copy carries exactly the
            ' source's two strings.
            Dim objInfo As New CPrintCounterInfo
            Dim objTarget = objInfo

            objTarget.Type = Me.Type
            objTarget.Count = Me.Count

            Copy = objInfo

        End Function

        '
        ' Operator
        '
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean

            Dim objOther As CPrintCounterInfo

            objOther = objInfo


            ' The argument must not be Nothing. Comparison stops at Type when it differs, and both
            ' checks are ordinal, so "Color" and "color" differ.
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
