' Holds two string settings, a compatibility mode and a colour permission, with public constants
' naming the values used as defaults. New sets both fields from those constants, Copy duplicates
' them into a new instance, and Equals compares them in order with case-sensitive text matching.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    Public Class CIPAddressFax
        Private myCompatibleSetting As String
        Private myColorPermission As String


        ''' <summary>
        ''' The setters do not restrict values to these constants; any string is stored as given.
        ''' </summary>
        Public Const CompatibleSetting_NecMode As String = "NecMode"
        Public Const CompatibleSetting_CiajMode As String = "CiajMode"
        Public Const ColorPermission_Enable As String = "Enable"
        Public Const ColorPermission_Disable As String = "Disable"

        Public Property CompatibleSetting() As String
            Get
                Return myCompatibleSetting
            End Get
            Set(ByVal value As String)
                myCompatibleSetting = value
            End Set
        End Property
        Public Property ColorPermission() As String
            Get
                Return myColorPermission
            End Get
            Set(ByVal value As String)
                myColorPermission = value
            End Set
        End Property

        ''' <summary>
        ''' Both fields start non-null, so Equals can compare a fresh instance without null checks.
        ''' </summary>
        Public Sub New()
            myCompatibleSetting = CompatibleSetting_NecMode
            myColorPermission = ColorPermission_Disable
        End Sub

        Public Function Copy() As CIPAddressFax
            Dim myCopy As New CIPAddressFax

            With myCopy
                .CompatibleSetting = Me.CompatibleSetting
                .ColorPermission = Me.ColorPermission
            End With

            Return myCopy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CIPAddressFax) As Boolean
            With objInfo
                ' Ordinal comparison: "necmode" would not equal CompatibleSetting_NecMode, and a
                ' null objInfo throws here.
                If Me.CompatibleSetting.Equals(.CompatibleSetting) = False Then Return False
                If Me.ColorPermission.Equals(.ColorPermission) = False Then Return False
            End With

            Return True
        End Function
    End Class

End Namespace
