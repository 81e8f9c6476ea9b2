Namespace V34toV20.Admin
End Namespace
