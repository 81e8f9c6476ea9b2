Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Five scan screen display settings. All are plain strings that start empty, and no allowed values
''' are checked here.
''' </summary>
Public Class CScanDisplay
#Region "Member Variable"
    Private myDisplay As String = ""
    Private mySearchKey As String = ""
    Private myWellUse As String = ""
    Private myPage As String = ""
    Private myAddressTypeDisplay As String = ""
#End Region

#Region "Property Set/Get"
    ''' <summary>Display Initial Screen</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property Display() As String
        Get
            Return myDisplay
        End Get
        Set(ByVal Value As String)
            myDisplay = Value
        End Set
    End Property

    ''' <summary>SearchKey</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property SearchKey() As String
        Get
            Return mySearchKey
        End Get
        Set(ByVal Value As String)
            mySearchKey = Value
        End Set
    End Property

    ''' <summary>Well Use when Menu transits</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property WellUse() As String
        Get
            Return myWellUse
        End Get
        Set(ByVal Value As String)
            myWellUse = Value
        End Set
    End Property

    ''' <summary>Page</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property Page() As String
        Get
            Return myPage
        End Get
        Set(ByVal Value As String)
            myPage = Value
        End Set
    End Property

    ''' <summary>AddressTypeDisplay</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property AddressTypeDisplay() As String
        Get
            Return myAddressTypeDisplay
        End Get
        Set(ByVal Value As String)
            myAddressTypeDisplay = Value
        End Set
    End Property
#End Region

#Region " Method "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 自身のコピーを作成する
    ''' </summary>
    ''' 
    ''' <returns>コピーされたインスタンス</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CScanDisplay
        ' Field-by-field copy. A new property must be added here and in Equals as well.
        Dim rtn As New CScanDisplay

        With rtn
            .Display = Display
            .SearchKey = SearchKey
            .WellUse = WellUse
            .Page = Page
            .AddressTypeDisplay = AddressTypeDisplay
        End With

        Return rtn
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' プロパティの値を評価し、一致している場合trueが返る
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' 
    ''' <returns>"objInfo"と一致するか</returns>
    ''' -----------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CScanDisplay) As Boolean
        ' objInfo and every property of this instance must be non-null. Comparison is ordinal and
        ' case-sensitive.
        With objInfo
            ' Returns at the first property that differs.
            If Not Display.Equals(.Display) Then Return False
            If Not SearchKey.Equals(.SearchKey) Then Return False
            If Not WellUse.Equals(.WellUse) Then Return False
            If Not Page.Equals(.Page) Then Return False
            If Not AddressTypeDisplay.Equals(.AddressTypeDisplay) Then Return False
        End With

        Return True
    End Function
#End Region
End Class
End Namespace
