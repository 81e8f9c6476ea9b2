' Holds a paper selection as two strings, a type and a size code, both empty by default. Copy
' produces a new instance holding the same strings, and Equals compares them in order.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPaperSelect

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Property"
        ''' <summary>
        ''' Empty defaults let Equals run on a fresh instance without a Nothing field.
        ''' </summary>
        Private myType As String = ""
        Private mySizeCode As String = ""

        ''' <summary>Paper Type</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        ''' <summary>Paper Size</summary>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of CPaperSelect</returns>
        Public Function Copy() As CPaperSelect
            Dim newObj As New CPaperSelect
            With newObj
                .Type = Type
                .SizeCode = SizeCode
            End With
            Return newObj
        End Function

#Region "Compare"
        Public Overloads Function Equals(ByVal objInfo As CPaperSelect) As Boolean
            ' Precondition: objInfo is not Nothing. Returns False at the first of Type or SizeCode
            ' that differs under ordinal, case-sensitive comparison.
            With objInfo
                If Not Type.Equals(.Type) Then
                    Return False
                End If
                If Not SizeCode.Equals(.SizeCode) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
#End Region

    End Class

End Namespace
