' The portal's part, in short: hands the session to the control and shows it.
Imports System.Configuration
Imports System.Windows.Forms

Module Program
    Sub Main()
        Module1.wipcon_site = ConfigurationManager.AppSettings("wipcon_site")
        Module1.userid = ConfigurationManager.AppSettings("userid")
        Module1.username = ConfigurationManager.AppSettings("username")
        Module1.limitButtons = ConfigurationManager.AppSettings("limitButtons")
        Dim control As New UserControl1()
        control.fflag = New String(5) {}
        Dim form As New Form()
        form.Text = "TELROVAN"
        form.ClientSize = control.Size
        form.Controls.Add(control)
        AddHandler Application.ThreadException, AddressOf ShowError
        Application.Run(form)
    End Sub

    ' As .NET does by default: an error in a handler shows the error dialog, and the program goes
    ' on unless Abort is chosen (Mono would print it and quit).
    Private Sub ShowError(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        If New ThreadExceptionDialog(e.Exception).ShowDialog() = DialogResult.Abort Then Application.Exit()
    End Sub
End Module
