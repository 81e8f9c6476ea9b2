' Holds the permanent image adjustment settings: a CDensityShift child plus three text values,
' each defaulting to an empty string. Copy deep-copies the child and assigns the strings directly.
' Equals compares the four properties in that same order.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Job Control下の濃度あるいはコントラストUIの設定が書き込まれる。
    ''' プリンタ系での濃度あるいはコントラスト処理はこの設定に応じて行わなければならない。
    ''' 値域はDensityと同じ。
    ''' </summary>
    Public Class CPermanentImageAdjust
        ''' <summary>
        ''' Job Control下の濃度あるいはコントラストUIの設定が書き込まれる。
        ''' プリンタ系での濃度あるいはコントラスト処理はこの設定に応じて行わなければならない
        ''' </summary>
        Public Property DensityShift() As CDensityShift = New CDensityShift

        ''' <summary>
        ''' 濃度補正データ種類
        ''' </summary>
        ''' <returns>"ae" "acs"</returns>
        Public Property LevelType() As String = ""
        ''' <summary>
        ''' AE濃度補正データ
        ''' </summary>
        Public Property AeLevel() As String = ""
        ''' <summary>
        ''' ACS濃度補正データ
        ''' </summary>
        Public Property AcsLevel() As String = ""


        ''' <summary>
        ''' Only DensityShift needs its own Copy; sharing the immutable strings is enough.
        ''' </summary>
        Public Function Copy() As CPermanentImageAdjust
            Dim objThis As New CPermanentImageAdjust
            With objThis
                .DensityShift = Me.DensityShift.Copy
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Return objThis
        End Function

        ''' <summary>
        ''' Because the strings start as "" rather than Nothing, the instance Equals calls work on a
        ''' fresh object. Assigning Nothing to any of them makes the matching line throw.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            With objInfo
                If Not DensityShift.Equals(.DensityShift) Then Return False
                If Not LevelType.Equals(.LevelType) Then Return False
                If Not AeLevel.Equals(.AeLevel) Then Return False
                If Not AcsLevel.Equals(.AcsLevel) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
