Imports System.Xml.Serialization

Namespace Constraints
''' <summary>
''' CValueInf Class ()<br/>
''' </summary>
<XmlType(Namespace:="DataObjectV42.Device.Constraints")> _
Public Class CValueInf

    ''' <summary>String value</summary>
    Public Property TargetValue() As CTargetValue
        Get
            Return Me.myTargetValue
        End Get
        Set(ByVal value As CTargetValue)
            Me.myTargetValue = value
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

        ' A fresh target value, holding an empty string, keeps Copy and Equals from meeting
        ' Nothing.
        myTargetValue = New CTargetValue

    End Sub
#End Region

    ''' <summary>　new instance and copy of datas</summary>
    ''' <returns>copied class</returns>
    Public Function Copy() As CValueInf
        ' The wrapped value is copied, not shared. Copy throws if TargetValue has been set to
        ' Nothing.
        Dim objNew As New CValueInf()
        With objNew
            .TargetValue = Me.TargetValue.Copy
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
    Public Overloads Function Equals(ByVal objInfo As CValueInf) As Boolean
        ' Equality depends only on the wrapped value's text. objInfo must not be Nothing.
        With objInfo

            If Me.TargetValue.Equals(.TargetValue) = False Then
                Return False
            End If
        End With
        Return True
    End Function


    Private myTargetValue As CTargetValue


End Class
End Namespace
