' Holds the scanner image-area part of the permanent admin settings: three string flags and one
' nested auto-erase settings object. The strings start empty and the nested object starts new, so
' a default instance has no Nothing member. Copy assigns the strings directly and takes the nested
' object from its own Copy. Equals compares all four and returns False at the first difference.
' Parameter.CAutoErase is reached through the enclosing namespace, so the file needs no Imports
' line.
Namespace AdminSetting.Permanent
''' <summary>
''' Image Area管理設定格納クラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
Public Class CScannerImageArea

    '-----------------------------------------------------------------------------
    ' メンバ変数
    '-----------------------------------------------------------------------------
    ''' <summary> 自動消しホワイト141フラグ </summary>
    Private myAutoOuterErase As String = ""
    ''' <summary> 自動消し時傾き補正設定 </summary>
    Private myAutoErase As New Parameter.CAutoErase
    ''' <summary> ADF原稿繰り返し学習機能 </summary>
    Private myRepeatAdjust As String = ""
    ''' <summary> ADFホワイト141フラグ </summary>
    Private myAdfOuterErase As String = ""


    '-----------------------------------------------------------------------------
    ' プロパティ
    '-----------------------------------------------------------------------------
    ''' <summary> 自動消しホワイト141フラグ </summary>
    Public Property AutoOuterErase() As String
        Get
            Return myAutoOuterErase
        End Get
        Set(ByVal value As String)
            myAutoOuterErase = value
        End Set
    End Property
    ''' <summary> 自動消し時傾き補正設定 </summary>
    Public Property AutoErase() As Parameter.CAutoErase
        Get
            Return myAutoErase
        End Get
        Set(ByVal value As Parameter.CAutoErase)
            myAutoErase = value
        End Set
    End Property
    ''' <summary> ADF原稿繰り返し学習機能 </summary>
    Public Property RepeatAdjust() As String
        Get
            Return myRepeatAdjust
        End Get
        Set(ByVal value As String)
            myRepeatAdjust = value
        End Set
    End Property
    ''' <summary> ADFホワイト141フラグ </summary>
    Public Property AdfOuterErase() As String
        Get
            Return myAdfOuterErase
        End Get
        Set(ByVal value As String)
            myAdfOuterErase = value
        End Set
    End Property

    ''' <summary>
    ''' オブジェクトの複製を行います。
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CScannerImageArea

        ' The strings go across as the same immutable references. AutoErase is replaced with its
        ' own Copy, so the new instance's default object is discarded.
        Dim retObj As New CScannerImageArea
        With retObj
            .AutoOuterErase = Me.AutoOuterErase
            .AutoErase = Me.AutoErase.Copy()
            .RepeatAdjust = Me.RepeatAdjust
            .AdfOuterErase = Me.AdfOuterErase
        End With
        Return retObj

    End Function

    ''' <summary>
    ''' オブジェクトの比較を行います。
    ''' </summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:等しい, False:等しくない</returns>
    Public Overloads Function Equals(ByVal objInfo As CScannerImageArea) As Boolean

        ' objInfo and every member on both sides must be non-Nothing. The string flags are
        ' compared ordinally and case-sensitively, so an empty flag here does not equal Nothing
        ' there, and a Nothing flag here throws.
        With objInfo
            If Not Me.AutoOuterErase.Equals(.AutoOuterErase) Then Return False
            If Not Me.AutoErase.Equals(.AutoErase) Then Return False
            If Not Me.RepeatAdjust.Equals(.RepeatAdjust) Then Return False
            If Not Me.AdfOuterErase.Equals(.AdfOuterErase) Then Return False
        End With

        Return True

    End Function


End Class
End Namespace
