' Empty placeholders for the methods that other owners write (see the brief). Delete each one here
' when its real method lands; the lead deletes this file when it is empty.
Partial Public Class AdministratorForm

End Class
