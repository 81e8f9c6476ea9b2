' Holds the image-adjustment settings: a density-shift parameter object and three level strings
' that default to empty. Copy builds a new instance, taking the object through its own Copy and
' sharing the immutable strings. Equals compares the same four slots in the same order and returns
' False at the first difference.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
  ''' <summary>画像調整クラス</summary>
  Public Class CPermanentImageAdjust

#Region "Constructors"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
      'なにもしない(プロパティにてインスタンス生成してる為)
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' インスタンスをコピーする関数
    ''' </summary>
    ''' <returns>コピーした象</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPermanentImageAdjust
      Dim objCopy As New CPermanentImageAdjust
      With objCopy
        .DensityShift = Me.DensityShift.Copy
        .LevelType = Me.LevelType
        .AeLevel = Me.AeLevel
        .AcsLevel = Me.AcsLevel
      End With
      Return objCopy
    End Function

    ''' <summary>
    ''' パラメータを比較する関数
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>比較結果（True：同値、False：非同値）</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
      ' The level strings compare ordinally and case-sensitively. Each call runs on this
      ' instance's value, so objInfo and all four of those slots must be non-Nothing.
      With objInfo
        If Me.DensityShift.Equals(.DensityShift) = False Then
          Return False
        ElseIf Me.LevelType.Equals(.LevelType) = False Then
          Return False
        ElseIf Me.AeLevel.Equals(.AeLevel) = False Then
          Return False
        ElseIf Me.AcsLevel.Equals(.AcsLevel) = False Then
          Return False
        End If
      End With
      Return True
    End Function

#End Region

#Region "Fields"
    ''' <summary>
    ''' Created inline so that a new instance always has a DensityShift object to copy and compare,
    ''' which is why the constructor is empty.
    ''' </summary>
    Private myDensityShift As New CDensityShift
    ''' <summary>
    ''' The levels are stored as text with no range check. Defaulting to String.Empty rather than
    ''' Nothing keeps Equals from throwing on a fresh instance.
    ''' </summary>
    Private myLevelType As String = String.Empty
    Private myAeLevel As String = String.Empty
    Private myAcsLevel As String = String.Empty
#End Region

#Region "Property"

    ''' <summary>濃度段階設定のプロパティ</summary>
    Public Property DensityShift() As CDensityShift
      Get
        Return myDensityShift
      End Get
      Set(ByVal value As CDensityShift)
        myDensityShift = value
      End Set
    End Property

    ''' <summary>濃度段階数のプロパティ</summary>
    Public Property LevelType() As String
      Get
        Return myLevelType
      End Get
      Set(ByVal value As String)
        myLevelType = value
      End Set
    End Property

    ''' <summary>AE基準値のプロパティ</summary>
    Public Property AeLevel() As String
      Get
        Return myAeLevel
      End Get
      Set(ByVal value As String)
        myAeLevel = value
      End Set
    End Property

    ''' <summary>ACS基準値のプロパティ</summary>
    Public Property AcsLevel() As String
      Get
        Return myAcsLevel
      End Get
      Set(ByVal value As String)
        myAcsLevel = value
      End Set
    End Property

#End Region

  End Class

End Namespace
