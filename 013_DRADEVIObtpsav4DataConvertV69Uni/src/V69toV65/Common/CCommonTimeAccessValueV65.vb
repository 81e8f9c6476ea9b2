Namespace V69toV65.Common

End Namespace
