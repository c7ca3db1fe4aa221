Namespace My

    Partial Friend Class MyApplication

        ' Mono can throw ObjectDisposedException in its message loop after a form has closed: a mouse
        ' or paint message still comes for the form just disposed (as when its ShowInTaskbar changed
        ' after its window existed). Without this the application framework would end the program.
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            If TypeOf e.Exception Is ObjectDisposedException Then e.ExitApplication = False
        End Sub
    End Class
End Namespace
