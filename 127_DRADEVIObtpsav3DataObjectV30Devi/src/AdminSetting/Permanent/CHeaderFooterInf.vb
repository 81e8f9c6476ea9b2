' Holds a header and footer stamp list for the permanent settings, and the constructor creates
' that list. Copy replaces the new instance's list with this list's own Copy. Equals defers to the
' list's Equals, so the outcome rests entirely on that type.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

''' <summary>
''' The XmlType namespace here ends in .Parameter, unlike the other classes in this folder, so
''' serialized elements of this type carry that namespace. Changing it changes the XML that readers
''' and writers must match.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
Public Class CHeaderFooterInf
    Private myHeaderFooterStampList As CHeaderFooterStampList

    Public Property HeaderFooterStampList() As CHeaderFooterStampList
        Get
            Return myHeaderFooterStampList
        End Get
        Set(ByVal Value As CHeaderFooterStampList)
            myHeaderFooterStampList = Value
        End Set
    End Property

    ' -------------------------------------------------------------------------
    ' <summary>
    ' 先頭末尾設定情報を生成する
    ' </summary>
    ' -------------------------------------------------------------------------
    Public Sub New()
        ' The list must be non-Nothing because Copy and Equals dereference it without checks.
        Me.myHeaderFooterStampList = New CHeaderFooterStampList()
    End Sub
    ' -------------------------------------------------------------------------
    ' <summary>
    ' コピーを生成する
    ' </summary>
    ' <returns>コピーデータ</returns>
    ' -------------------------------------------------------------------------
    Public Function Copy() As CHeaderFooterInf
        Dim instance As New CHeaderFooterInf

        With instance
            .HeaderFooterStampList = Me.HeaderFooterStampList.Copy
        End With

        Return instance
    End Function

    ' -------------------------------------------------------------------------
    ' <summary>
    ' 指定されたデータと等しいのかを返す
    ' </summary>
    ' <param name="objInfo">比較対象</param>
    ' <returns>True：等しい、False：異なる</returns>
    ' -------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean

        With objInfo
            ' Comparison is delegated entirely to the list type. A Nothing objInfo, or a Nothing
            ' list on this side, raises NullReferenceException.
            If Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
