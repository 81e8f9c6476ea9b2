' Holds one tray's settings, two strings plus a nested CSpecialSize object, and a CollectionBase
' list of such entries for XML serialization. The item class's Copy and Equals pass the nested
' object to that type's own Copy and Equals. The collection's Copy and Equals walk the list by
' position and call the item methods for each entry. List order therefore matters for comparison,
' and a copied collection holds new item objects rather than the original ones.
Option Strict On
Option Explicit On

Imports System.Collections
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
'--------------------------------------------------------------------------------------------------------------------
' Class Outline:10.49.	システム設定 (Parameter)
'--------------------------------------------------------------------------------------------------------------------
''' <summary>
''' 10.49.	システム設定
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
Public Class CTraySetting

#Region "変数 Property"
    Private myTrayID As String = ""
    Private myMediaType As String = ""
    ''' <summary>
    ''' Created up front so SpecialSize is not Nothing on a new instance; Copy and Equals both call
    ''' into it.
    ''' </summary>
    Private mySpecialSize As CSpecialSize = New CSpecialSize
#End Region

#Region "Property"

    ''' <summary>TrayID Property</summary>
    ''' <value>TrayIDにセットする値</value>
    ''' <returns>TrayIDプロパティの値</returns>
    Public Property TrayID() As [String]
        Get
            Return myTrayID
        End Get
        Set(ByVal value As [String])
            myTrayID = value
        End Set
    End Property

    ''' <summary>MediaType Property</summary>
    ''' <value>MediaTypeにセットする値</value>
    ''' <returns>MediaTypeプロパティの値</returns>
    Public Property MediaType() As [String]
        Get
            Return myMediaType
        End Get
        Set(ByVal value As [String])
            myMediaType = value
        End Set
    End Property


    ''' <summary>SpecialSize Property</summary>
    ''' <value>SpecialSizeにセットする値</value>
    ''' <returns>SpecialSizeプロパティの値</returns>
    Public Property SpecialSize() As CSpecialSize
        Get
            Return mySpecialSize
        End Get
        Set(ByVal value As CSpecialSize)
            mySpecialSize = value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns>複製情報</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTraySetting
        Dim copyInfo As New CTraySetting
        With copyInfo
            .TrayID = TrayID
            .MediaType = MediaType
            ' Goes through CSpecialSize.Copy instead of assigning the reference, unlike the two
            ' string fields.
            .SpecialSize = SpecialSize.Copy
        End With
        Return copyInfo
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <returns>true:一致 false:不一致</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CTraySetting) As Boolean
        With objInfo
            If Not (TrayID.Equals(.TrayID)) Then
                Return False
            End If
            If Not (MediaType.Equals(.MediaType)) Then
                Return False
            End If
            ' Calls CSpecialSize's own Equals with the other object, so that type decides how
            ' sizes match.
            If Not (SpecialSize.Equals(.SpecialSize)) Then
                Return False
            End If
            Return True
        End With
    End Function
#End Region

End Class

''' <summary>
''' 10.49.	システム設定
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
Public Class CTraySettingCollection
    Inherits System.Collections.CollectionBase
    ''' <summary>
    ''' Casts the stored object back to CTraySetting. An index outside 0 to Count - 1 raises the
    ''' base list's out-of-range error.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CTraySetting
        Get
            Return CType(List.Item(index), CTraySetting)
        End Get
        Set(ByVal value As CTraySetting)
            Me.List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the position the new entry landed at, which is Count - 1 right after the call.
    ''' </summary>
    Public Function Add(ByVal value As CTraySetting) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CTraySetting) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CTraySetting)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CTraySetting)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CTraySetting) As Boolean
        Return (Me.List.Contains(value))
    End Function

    Public Function Copy() As CTraySettingCollection
        Dim copyInfoCol As New CTraySettingCollection

        Dim i As Integer
        ' An empty collection skips the loop and returns an empty new collection.
        For i = 0 To Me.Count - 1
            copyInfoCol.Add(Item(i).Copy)
        Next

        Return copyInfoCol
    End Function

    Public Overloads Function Equals(ByVal objInfo As CTraySettingCollection) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim i As Integer
        For i = 0 To Count - 1
            ' Compares entries pairwise at the same index, so [A, B] against [B, A] returns False
            ' even though the members are the same. A Nothing argument or a count mismatch returns
            ' False before the loop starts.
            If Not (objInfo.Item(i).Equals(Item(i))) Then
                Return False
            End If
        Next
        Return True
    End Function

End Class

End Namespace
