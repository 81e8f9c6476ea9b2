Namespace V20toV60.Admin
End Namespace
