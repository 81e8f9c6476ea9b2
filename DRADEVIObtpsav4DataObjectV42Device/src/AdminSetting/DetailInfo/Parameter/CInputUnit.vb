' Holds an input unit as a single tray collection, written to XML under the type name Input. Copy
' builds a new unit whose TrayList is CTrayCollection.Copy of this one. Equals hands the whole
' comparison to CTrayCollection.Equals, so two units match exactly when their trays match in
' count, order and field values.
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' ------【CInputUnit】-------------------------------------------------------
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Input")> _
    Public Class CInputUnit
        Private myTrayList As CTrayCollection
        ''' <summary>
        ''' トレイコレクション
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrayList() As CTrayCollection
            Get
                Return myTrayList
            End Get
            Set(ByVal value As CTrayCollection)
                myTrayList = value
            End Set
        End Property

        Public Sub New()

            ' Starting with an empty collection lets TrayList, Copy and Equals work on a new
            ' instance. Setting TrayList to Nothing makes both Copy and Equals throw.
            myTrayList = New CTrayCollection()

        End Sub

#Region "Copy"
        ''' <summary>
        ''' Item.入力ユニットクラスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CInputUnit
            Dim [myClass] As New CInputUnit

            With [myClass]
                .TrayList = Me.TrayList.Copy()
            End With

            Return [myClass]
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Item.オブジェクト同値を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CInputUnit) As Boolean
            With objInfo
                If Not TrayList.Equals(.TrayList) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
