Namespace My

    Friend Class Resourcessss
    End Class
End Namespace
