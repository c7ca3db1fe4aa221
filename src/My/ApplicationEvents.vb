Namespace My

    Partial Friend Class MyApplication

        ' Mono throws ObjectDisposedException in its message loop when a form closes itself from a
        ' mouse click (toumei's close picture, a click on frmAbout): the next mouse message is for
        ' the form just disposed. Without this the application framework would end the program.
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            If TypeOf e.Exception Is ObjectDisposedException Then e.ExitApplication = False
        End Sub
    End Class
End Namespace
