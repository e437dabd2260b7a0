Namespace My
    ' My.Application is made once per thread, and so is its Log. The install tasks run on other
    ' threads and write the same log file; Mono's file log opens it for itself alone, so every
    ' thread writes through this one Log.
    Partial Friend Class MyApplication
        Private Shared ReadOnly GemeinsamesLog As New Logging.Log

        Public Shadows ReadOnly Property Log As Logging.Log
            Get
                Return GemeinsamesLog
            End Get
        End Property
    End Class
End Namespace
