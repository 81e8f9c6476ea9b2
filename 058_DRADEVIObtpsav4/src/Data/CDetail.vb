' Shared with SdkLibV67, which compiles this file with SDKLIBV67 defined.
#If SDKLIBV67 Then
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV66.ComSequence
#End If


Namespace Data
    Public Class CDetail
        ''' <summary>
        ''' Result is created together with the object, so it is never Nothing right after
        ''' construction.
        ''' </summary>
        Public Result As CResult = New CResult()
    End Class
End Namespace
