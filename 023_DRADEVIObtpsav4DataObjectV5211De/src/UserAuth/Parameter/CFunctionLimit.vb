Namespace UserAuth.Parameter

End Namespace
