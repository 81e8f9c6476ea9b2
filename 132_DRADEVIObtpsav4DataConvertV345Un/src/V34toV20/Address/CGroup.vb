Namespace V34toV20.Address
End Namespace
