' Holds the permanent density correction settings: one child parameter object and three level
' values kept as text. New creates the child and sets the text values to empty strings. Copy
' deep-copies the child and assigns the strings directly, and Equals compares members in order and
' stops at the first difference. Both work on any instance whose members are still non-null.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 濃度補正情報
    ''' </summary>
    Public Class CPermanentImageAdjust
#Region "Field"

        ''' <summary>
        ''' バックグラウンドレベル補正
        ''' </summary>
        Private myDensityShift As CDensityShift

        ''' <summary>
        ''' ブラックレベル補正
        ''' </summary>
        Private myLevelType As String

        ''' <summary>
        ''' コントラストレベル補正（AE原稿）
        ''' </summary>
        Private myAeLevel As String

        ''' <summary>
        ''' コントラストレベル補正（不均一原稿）
        ''' </summary>
        Private myAcsLevel As String
#End Region

#Region "Public"
        ''' <summary>
        ''' バックグラウンドレベル補正
        ''' </summary>
        Public Property DensityShift() As CDensityShift
            Get
                Return (myDensityShift)
            End Get
            Set(ByVal sValue As CDensityShift)
                myDensityShift = sValue
            End Set
        End Property

        ''' <summary>
        ''' ブラックレベル補正
        ''' </summary>
        Public Property LevelType() As String
            Get
                Return (myLevelType)
            End Get
            Set(ByVal sValue As String)
                myLevelType = sValue
            End Set
        End Property

        ''' <summary>
        ''' コントラストレベル補正（AE原稿）
        ''' </summary>
        Public Property AeLevel() As String
            Get
                Return (myAeLevel)
            End Get
            Set(ByVal sValue As String)
                myAeLevel = sValue
            End Set
        End Property

        ''' <summary>
        ''' コントラストレベル補正（不均一原稿）
        ''' </summary>
        Public Property AcsLevel() As String
            Get
                Return (myAcsLevel)
            End Get
            Set(ByVal sValue As String)
                myAcsLevel = sValue
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myDensityShift = New CDensityShift
            ' Empty strings rather than Nothing, because Equals calls String.Equals on this
            ' object's values; setting one of them to Nothing makes Equals throw
            ' NullReferenceException.
            myLevelType = ""
            myAeLevel = ""
            myAcsLevel = ""
        End Sub


        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CPermanentImageAdjust
            Dim objCopy As New CPermanentImageAdjust

            With objCopy
                ' DensityShift.Copy throws if that child was set to Nothing; the three strings are
                ' shared, which does not link the two objects because strings are immutable.
                .DensityShift = DensityShift.Copy
                .LevelType = LevelType
                .AeLevel = AeLevel
                .AcsLevel = AcsLevel
            End With

            Return (objCopy)

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean

            ' objInfo must not be Nothing; text values compare ordinally and case-sensitively, and
            ' the child object's comparison is defined by its own Equals.
            With objInfo

                If DensityShift.Equals(.DensityShift) = False Then
                    Return (False)
                End If
                If LevelType.Equals(.LevelType) = False Then
                    Return (False)
                End If
                If AeLevel.Equals(.AeLevel) = False Then
                    Return (False)
                End If
                If AcsLevel.Equals(.AcsLevel) = False Then
                    Return (False)
                End If
            End With

            ' Reached only when all four members matched, so two instances holding untouched
            ' defaults differ only if their DensityShift objects compare unequal.
            Return (True)

        End Function

#End Region

    End Class
End Namespace
