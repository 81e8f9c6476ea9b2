' Models a print counter entry as a Type/Count string pair. Copy is member-wise, and Equals is an
' ordinal, case-sensitive comparison of both fields.
Option Strict On

Imports Task.Serialization.Serializer

Namespace AdminInfo.Counter.Parameter

#Region "CPrintCounterInfo"

    ''' <summary>
    ''' CounterInfo defined on DeviceInfo
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Counter.Parameter")> Public Class CPrintCounterInfo

        ''' <summary>
        ''' CPrintCounterInfoList's lookups compare this value with an enum member name such as
        ''' "BwTotal", exactly and case-sensitively.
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
        ''' The list's lookups parse this with Convert.ToInt64, so a matched entry needs decimal
        ''' integer text; the default empty string would raise FormatException.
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
        ''' Constructor of CPrintCounterInfo
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Create same instance
        ''' </summary>
        Public Function Copy() As CPrintCounterInfo
            ' The two immutable strings are assigned directly, which gives an independent
            ' instance.
            Dim objInfo As New CPrintCounterInfo

            objInfo.Type = Me.Type
            objInfo.Count = Me.Count

            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False at the first field that differs. The argument is read without a Nothing
        ''' check.
        ''' </summary>
        Public Overloads Function [Equals](ByVal objInfo As CPrintCounterInfo) As Boolean
            Dim compareInfo As CPrintCounterInfo = objInfo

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
