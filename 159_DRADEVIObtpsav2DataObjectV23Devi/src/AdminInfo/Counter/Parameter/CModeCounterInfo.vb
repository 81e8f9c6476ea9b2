' Stores one mode-page counter as a Type string and a Count string for XML serialization. Copy
' fills a new instance with the same two strings, and Equals reports a match only when both are
' textually equal.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' Mode Pages Counter Information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.Counter.Parameter")>
    Public Class CModeCounterInfo

        ''' <summary>
        ''' Both fields start as "", so Equals can call String.Equals on a new or partly filled
        ''' object without meeting Nothing.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

        ''' <summary>
        ''' Get/Set Type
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
        ''' Get/Set Count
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
        Public Function Copy() As CModeCounterInfo

            Dim objInfo As New CModeCounterInfo
            Dim objTarget = objInfo

            ' Assigning the strings is enough for an independent copy, since .NET strings cannot
            ' be changed in place.
            objTarget.Type = Me.Type
            objTarget.Count = Me.Count

            Copy = objInfo

        End Function

        '
        ' Operator
        '
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean

            Dim objOther As CModeCounterInfo

            objOther = objInfo


            ' The argument must not be Nothing. Type is compared first, and Count only when Type
            ' matched; a Count of "12" against "12 " is a mismatch, because the text is compared
            ' as is.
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
