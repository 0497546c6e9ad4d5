''' <summary>
''' Exercises the Hydrodynamic form against a temporary data file of "KEYWORD : value" lines. Each
''' test writes or deletes the file, opens the form on it, works its controls, disposes it through
''' Using, then checks the file. Value checks come after Show, and OK or Cancel is pressed with
''' PerformClick.
''' </summary>
Public Class HydrodynamicTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own temporary file, which
    ''' GetTempFileName creates empty.
    ''' </summary>
    Private ReadOnly DataFile As String = Path.GetTempFileName()
    Private ReadOnly Settings() As String = {"BAROCLINIC : 1", "SLOWSTART : 3600", "BAROTROPICRADIATION : 2", "LOCALSOLUTION : 4",
                                             "EVOLUTION : 1", "RAMPSTART : 2020 1 2 3 4 5", "FIRSTOUTPUT : 60"}

    <Fact>
    Public Sub OpensWithItsFivePagesAndTheirControls()
        Using f As New Hydrodynamic(DataFile)
            Assert.Equal({"General", "Output", "Boundary", "Numerical", "Initial"}, From p As TabPage In f.TabColl.TabPages Select p.Text)
            Assert.Same(f.TabOutput, f.btnBrowseStatistic.Parent)
            Assert.Same(f.GroupBaroclinic, f.ComboBaroclinicRadiation.Parent)
            Assert.Same(f.TabInitial, f.txtInitialVelV.Parent)
        End Using
    End Sub

    <Fact>
    Public Sub ReadsTheDataFileAndWritesItBackOnOK()
        File.WriteAllLines(DataFile, Settings.Concat({"UNKNOWN : 7", "no keyword"}))
        Using f As New Hydrodynamic(DataFile)
            f.Show()
            Assert.True(f.chkBaroclinic.Checked)
            Assert.Equal("3600", f.txtSlowStart.Text)
            Assert.Equal(2, f.ComboBarotropicRadiation.SelectedIndex)
            ' LOCALSOLUTION 4 lands on index 3, one below the file value, while the other two
            ' lists match the value directly.
            Assert.Equal(3, f.ComboLocalSolution.SelectedIndex)
            Assert.Equal(1, f.ComboEvolution.SelectedIndex)
            Assert.Equal(New Date(2020, 1, 2, 3, 4, 5), f.RampStart.Value)
            f.chkBaroclinic.Checked = False
            f.ButtonOK.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        Dim written() As String = File.ReadAllLines(DataFile)
        ' Except leaves any expected line missing from the file: all settings but the first must
        ' survive unchanged, and the unchecked box must become BAROCLINIC : 0.
        Assert.Empty(Settings.Skip(1).Concat({"BAROCLINIC : 0"}).Except(written))
        Assert.DoesNotContain("UNKNOWN : 7", written)
    End Sub

    <Fact>
    Public Sub CancelLeavesTheDataFileAsItWas()
        File.WriteAllLines(DataFile, Settings)
        Using f As New Hydrodynamic(DataFile)
            f.Show()
            f.txtSlowStart.Text = "1"
            f.ButtonCancel.PerformClick()
            Assert.Equal(DialogResult.Cancel, f.DialogResult)
        End Using
        ' The file must match line for line, so the edited slow start never reaches it.
        Assert.Equal(Settings, File.ReadAllLines(DataFile))
    End Sub

    <Fact>
    Public Sub ANewFileOpensOnTheDefaultsAndOKCreatesIt()
        File.Delete(DataFile)
        Using f As New Hydrodynamic(DataFile)
            f.Show()
            f.ButtonOK.PerformClick()
        End Using
        ' LOCALSOLUTION : 1 fits index 0 plus one, as in the read test.
        Assert.Empty({"BAROCLINIC : 0", "BAROTROPICRADIATION : 0", "LOCALSOLUTION : 1", "EVOLUTION : 0"}.Except(File.ReadAllLines(DataFile)))
    End Sub
End Class
