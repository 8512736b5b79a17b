Imports Belrirel.Controls.WPF.Menus.RecallMenu
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain

''' <summary>
''' The test menu: the WPF TelvoRiaMenu for the selected student, hosted over the window.
''' </summary>
Partial Public Class AdministratorForm

    ''' <summary>
    ''' Where WPF cannot run (Mono) ShowTestMenu fails as it is called, and the failure goes to the
    ''' exception handler.
    ''' </summary>
    Private Sub TestMenuButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TestMenuButton.Click
        If _personId = 0 Then
            ShowRegisterWarning("No student selected!|Please select the student to test.||")
            Exit Sub
        End If

        Try
            ShowTestMenu()
        Catch ex As Exception
            Dim exceptionHandler As New Libraries.Logging.ExceptionHandler()
            exceptionHandler.HandleError(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Kept apart from the click handler, as the only method here that names a WPF type.
    ''' </summary>
    Private Sub ShowTestMenu()
        Dim menu As New TelvoRiaMenu(New Context(_connectionString), _personId.ToString())
        AddHandler menu.Exited, AddressOf TestMenu_Exited
        _menu = menu

        TestMenuElementHost.Child = menu
        TestMenuElementHost.Visible = True
        TestMenuElementHost.BringToFront()
        menu.Show()
    End Sub

    ''' <summary>
    ''' The menu has faded out: the window shows again with the student's tests as the menu left them.
    ''' </summary>
    Private Sub TestMenu_Exited(ByVal data As String)
        TestMenuElementHost.Visible = False
        PopulateRegisterChildDataListView(_personId)
    End Sub

End Class
