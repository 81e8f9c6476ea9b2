' Models one copy counter entry as a Type name and a Count, both kept as strings. Copy duplicates
' both fields, and Equals compares them ordinally and case-sensitively.
Option Strict On

Imports Task.Serialization.Serializer

Namespace AdminInfo.Counter.Parameter

#Region "CCounterInfo"

    ''' <summary>
    ''' CounterInfo defined on DeviceInfo
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Counter.Parameter")> Public Class CCopyCounterInfo

        ''' <summary>
        ''' Starts as an empty string so Equals can call String.Equals on it before any setter runs.
        ''' </summary>
        Private myType As String = ""
        ''' <summary>
        ''' Gets or sets the Type.
        ''' </summary>
        ''' <value>The Type.</value>
        ''' <returns>The Type.</returns>
        Public Property _
            Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>
        ''' The count is held as text, not a number, so Equals treats "007" and "7" as different.
        ''' </summary>
        Private myCount As String = ""
        ''' <summary>
        ''' Gets or sets the Count.
        ''' </summary>
        ''' <value>The Count.</value>
        ''' <returns>The Count.</returns>
        Public Property _
            Count() As String
            Get
                Return (Me.myCount)
            End Get
            Set(ByVal value As String)
                Me.myCount = value
            End Set
        End Property


        ''' <summary>
        ''' Constructor of CCopyCounterInfo
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Create same instance
        ''' </summary>
        Public Function Copy() As CCopyCounterInfo
            ' Both fields are immutable strings, so plain assignment gives an independent copy.
            Dim objInfo As New CCopyCounterInfo

            objInfo.Type = Me.Type
            objInfo.Count = Me.Count

            Return objInfo
        End Function

        ''' <summary>
        ''' Checks Type before Count and returns False at the first difference. The argument is read
        ''' without a Nothing check, so callers must pass an instance.
        ''' </summary>
        Public Overloads Function [Equals](ByVal objInfo As CCopyCounterInfo) As Boolean
            Dim compareInfo As CCopyCounterInfo = objInfo

            If Me.Type.Equals(compareInfo.Type) = False Then
                Return False
            End If
            If Me.Count.Equals(compareInfo.Count) = False Then
                Return False
            End If

            compareInfo = Nothing
            Return True
        End Function

    End Class

#End Region

End Namespace
