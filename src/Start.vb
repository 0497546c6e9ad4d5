Module Start
    'Shows the Hydrodynamic dialog for the data file named by the one argument.
    Sub Main(ByVal args() As String)
        Call New Hydrodynamic(args(0)).ShowDialog()
    End Sub
End Module
