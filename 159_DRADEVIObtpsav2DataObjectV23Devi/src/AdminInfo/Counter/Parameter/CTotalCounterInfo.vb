' One total-pages counter, keyed by a Type text and holding its Count as text, serializable to
' XML. Copy clones it into a new instance, and Equals accepts only identical Type and Count
' strings.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' Total Pages Counter Information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.Counter.Parameter")>
    Public Class CTotalCounterInfo

        Private myType As String = ""
        ''' <summary>
        ''' Defaulting to "" keeps Count usable in Equals on a new object; note that Equals treats
        ''' "" and "0" as different values.
        ''' </summary>
        Private myCount As String = ""

        ''' <summary>
        ''' Get/Set Type (Total Copy/Total Print/Total Scan/Total Fax)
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
        ''' Get/Set  Count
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
        Public Function Copy() As CTotalCounterInfo

            ' Copy never returns Me; it always returns a newly created object, so the caller may
            ' change the result freely.
            Dim objInfo As New CTotalCounterInfo
            Dim objTarget = objInfo

            objTarget.Type = Me.Type
            objTarget.Count = Me.Count

            Copy = objInfo

        End Function

        '
        ' Operator
        '
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean

            Dim objOther As CTotalCounterInfo

            objOther = objInfo


            ' Type is tested before Count with ordinal, case-sensitive String.Equals; passing
            ' Nothing as the argument fails on the first access to objOther.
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
