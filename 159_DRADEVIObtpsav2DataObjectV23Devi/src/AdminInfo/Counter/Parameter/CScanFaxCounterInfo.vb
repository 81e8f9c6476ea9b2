' Holds a scan or fax counter as a Type label and a Count text for XML serialization. Copy
' produces a new instance carrying the same two strings, and Equals compares Type and then Count.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' Scan/Fax Counter Information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.Counter.Parameter")>
    Public Class CScanFaxCounterInfo

        ''' <summary>
        ''' Equals matches Type as exact text, so labels such as "Scan(Other)" and "Scan (Other)"
        ''' count as different counters.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

        ''' <summary>
        ''' Get/Set Type (Total/Scan(Total Scan)/Scan(Scan E-mail)/Scan(Other)/ Fax Send/Fax Receive)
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
        Public Function Copy() As CScanFaxCounterInfo

            Dim objInfo As New CScanFaxCounterInfo
            Dim objTarget = objInfo

            ' Plain assignment is enough here: both values are immutable strings, so later edits
            ' to either object leave the other unchanged.
            objTarget.Type = Me.Type
            objTarget.Count = Me.Count

            Copy = objInfo

        End Function

        '
        ' Operator
        '
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean

            Dim objOther As CScanFaxCounterInfo

            objOther = objInfo


            ' The argument must not be Nothing; once Type differs, Count is not looked at.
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
