Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Shows form as a dialog in the place of current, which hides meanwhile. When form closes
        ''' with OK, current comes back; otherwise the program ends.
        ''' </summary>
        Public Sub ShowForm(ByVal form As Form, ByVal current As Form)
            current.Hide()
            Dim result = form.ShowDialog()
            form.Dispose()
            If result = DialogResult.OK Then
                current.Show()
            Else
                System.Windows.Forms.Application.Exit()
            End If
        End Sub

    End Class

End Namespace
