''' <summary>
''' The payroll selection the main window keeps (MDIZentaRia.oSelFol); no member of it is used.
''' </summary>
Friend Class oSelecFolhas
End Class
