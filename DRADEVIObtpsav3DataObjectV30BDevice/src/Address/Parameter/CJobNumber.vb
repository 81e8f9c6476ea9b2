' Holds a single Enable string with a clone and a field comparison. Unlike the other classes here
' it has no SetDefault, and its only default is the empty string set at the field declaration.
Option Strict On
Option Explicit On

Namespace Address.Parameter
    ''' <summary>
    ''' ジョブナンバー
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CJobNumber
        '''<summary>機能Enable</summary>
        Private myEnable As String = ""

        '''<summary>機能Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal strValue As String)
                myEnable = strValue
            End Set
        End Property

        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CJobNumber
            ' New leaves Enable at its empty default, so the copy gets its value only from the
            ' assignment below.
            Dim jobNumber As New CJobNumber()
            With jobNumber
                .Enable = Enable
            End With
            Return jobNumber
        End Function


        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CJobNumber) As Boolean
            ' Compares ordinally and case-sensitively. objInfo must not be Nothing. A Nothing
            ' Enable on this instance raises NullReferenceException, while a Nothing Enable on
            ' objInfo just gives False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
