' Declares an empty helper class in the defaulttechnology namespace.
Namespace defaulttechnology
Friend Class DefaultTechnologyHelper
End Class
End Namespace
