' Holds middle-server settings: a language string, an ordered list of middle-server control
' entries, and screen information, all XML-serializable in the UserAuth namespace.
' CMiddleServerInf.Copy clones through the list's Copy, which copies each entry in turn, and
' through the screen object's own Copy. Equals checks the language, then the list, then the screen
' object, stopping at the first mismatch. CMiddleServerList wraps CollectionBase so that it holds
' only CMiddleServerControl entries, and compares them position by position.
Imports System.Xml.Serialization
Namespace UserAuth
<XmlType(Namespace:="DataObjectV401.Device.UserAuth")> _
Public Class CMiddleServerInf

#Region "Declaration"
    ''' <summary>
    ''' Defaults to empty rather than Nothing because Equals calls Language.Equals on it.
    ''' </summary>
    Private myLanguage As String = ""
    ''' <summary>
    ''' The list and the screen object are created up front so that Copy and Equals can call them on
    ''' a new instance without Nothing checks.
    ''' </summary>
    Private myMiddleServerList As New CMiddleServerList
    Private myScreenInf As New CScreenInf

#End Region

#Region "Property"
    Public Property Language() As String
        Get
            Return myLanguage
        End Get
        Set(ByVal Value As String)
            myLanguage = Value
        End Set
    End Property

    Public Property MiddleServerList() As CMiddleServerList
        Get
            Return myMiddleServerList
        End Get
        Set(ByVal Value As CMiddleServerList)
            myMiddleServerList = Value
        End Set
    End Property

    Public Property ScreenInf() As CScreenInf
        Get
            Return myScreenInf
        End Get
        Set(ByVal Value As CScreenInf)
            myScreenInf = Value
        End Set
    End Property

#End Region

#Region "Function"
    ''' <summary>
    '''  コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CMiddleServerInf
        Dim rtnObj As New CMiddleServerInf
        With rtnObj
            .Language = Me.Language
            .MiddleServerList = Me.MiddleServerList.Copy
            .ScreenInf = Me.ScreenInf.Copy

        End With
        Return rtnObj
    End Function

    ''' <summary>
    ''' [Argument Compared]と比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns>True:同じ　False:異なる</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean

        With objInfo
            ' Ordinal, case-sensitive comparison; objInfo must not be Nothing.
            If Not Me.Language.Equals(.Language) Then Return False
            If Not Me.MiddleServerList.Equals(.MiddleServerList) Then Return False
            If Not Me.ScreenInf.Equals(.ScreenInf) Then Return False
        End With

        Return True

    End Function
#End Region
End Class

<XmlType(Namespace:="DataObjectV401.Device.UserAuth")> _
Public Class CMiddleServerList
    Inherits CollectionBase


#Region "Property"
    ''' <summary>
    ''' Explicit public parameterless constructor, which XmlSerializer needs to rebuild the list.
    ''' </summary>
    Public Sub New()
    End Sub

    Default Public Property Item(ByVal index As Integer) As Parameter.CMiddleServerControl
        Get
            Return CType(List.Item(index), Parameter.CMiddleServerControl)
        End Get
        Set(ByVal Value As Parameter.CMiddleServerControl)
            ' CollectionBase rejects Nothing with ArgumentNullException here and in Add and
            ' Insert, so Copy and Equals never meet a Nothing entry.
            List.Item(index) = Value
        End Set
    End Property

#End Region

#Region "Function"

    Public Function Add(ByVal value As Parameter.CMiddleServerControl) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As Parameter.CMiddleServerControl) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CMiddleServerControl)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Parameter.CMiddleServerControl)
        ' CollectionBase throws ArgumentException if the entry is not in the list.
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Parameter.CMiddleServerControl) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Copy() As CMiddleServerList
        Dim rtnObj As New CMiddleServerList
        For i As Integer = 0 To Me.Count - 1
            ' Keeps the order, and each entry is cloned by its own Copy.
            rtnObj.Add(Me.Item(i).Copy)
        Next
        Return rtnObj
    End Function


    Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean

        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For i As Integer = 0 To Me.Count - 1
            ' Order-sensitive: the same entries in a different order give False. Counts are
            ' checked first, and a Nothing argument gives False.
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
        Next
        Return True
    End Function

#End Region
End Class
End Namespace
