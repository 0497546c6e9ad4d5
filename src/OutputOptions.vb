'The output times of the Hydrodynamic form: first output and interval, in seconds.
Public Class OutputOptions
    Inherits Form

    Friend txtFirstOutput As New TextBox With {.Name = "txtFirstOutput"}
    Friend txtOutputInterval As New TextBox With {.Name = "txtOutputInterval"}

    Public Sub New()
        Hydrodynamic.Place(Me, 4, New Label With {.Text = "First output (s)"}, txtFirstOutput, New Label With {.Text = "Output interval (s)"}, txtOutputInterval,
                           New Button With {.Text = "OK", .DialogResult = DialogResult.OK})
        ClientSize = New Size(696, 80)
        Text = "Output options"
    End Sub
End Class
