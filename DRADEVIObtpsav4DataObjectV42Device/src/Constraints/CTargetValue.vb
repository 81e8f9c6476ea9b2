Imports System.Xml.Serialization

Namespace Constraints
''' <summary>
''' CTargetValue Class ()<br/>
''' </summary>
<XmlType(Namespace:="DataObjectV42.Device.Constraints")> _
Public Class CTargetValue

    ''' <summary>String value</summary>
    Public Property Value() As String
        Get
            Return Me.myValue
        End Get
        Set(ByVal value As String)
            Me.myValue = value
        End Set
    End Property


#Region " Constructor "
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks>
    ''' Initialization of constructor.
    ''' </remarks>
    Public Sub New()

        ' Starts empty so that Equals can call Equals on Value for a fresh object.
        Value = ""

    End Sub
#End Region

    ''' <summary>　new instance and copy of datas</summary>
    ''' <returns>copied class</returns>
    Public Function Copy() As CTargetValue
        ' Value needs no deeper copy because String is immutable.
        Dim objNew As New CTargetValue()
        With objNew
            .Value = Me.Value
        End With
        Return objNew
    End Function

    ''' <summary>
    '''　objInfo を判別する事により比較の一致を判別します。<br/>
    '''　判別に使用する項目：<br/>
    '''　・<br/>
    ''' </summary>
    ''' <param name="objInfo">比較されるオブジェクト</param>
    ''' <returns>
    ''' True  : 一致<br/>
    ''' False : 不一致
    ''' </returns>
    Public Overloads Function Equals(ByVal objInfo As CTargetValue) As Boolean
        With objInfo

            ' Ordinal and case-sensitive: "On" and "ON" differ. objInfo must not be Nothing.
            If Me.Value.Equals(.Value) = False Then
                Return False
            End If
        End With
        Return True
    End Function


    Private myValue As String

End Class
End Namespace
