' Edits a hydrodynamic module's settings as a text file of "KEY : value" lines, one line per input
' control. On load, when a data file path was given and the file exists, each line's key is looked
' up among the input controls of this form and of its OutputOptions dialog, and the value is
' pushed into that control. Pressing OK writes every input back out and replaces the file. A
' control's Name, minus its chk, txt or Combo prefix and uppercased, is its keyword, and GetValue
' and SetValue must stay mirror images so that what one writes the other reads back.
Partial Public Class Hydrodynamic
    Inherits System.Windows.Forms.Form
    'Date Creation:
    'aug/06
    'Date Last Update:
    'jan/07
    'Description:
    'Update to parameters/options

    'Filename: HydroDynamic.vb
    'Descriptiv: Program to read and write data from Hydrodynamic module
    '(ModuleHydrodinamic.f90).

    Private DataFile As String

    ''' <summary>
    ''' Codes written to the file for the barotropic radiation combo. BarotropicCodes lists them in
    ''' the combo's item order, so today each code equals the selected index.
    ''' </summary>
    Const NoRadiation_ = 0 'BarotropicRadiation
    Const FlatherWindWave_ = 1
    Const FlatherLocalSolution_ = 2
    Const BlumbergKantha_ = 3

    ''' <summary>
    ''' The local solution codes start at 1, not 0. Through LocalSolutionCodes, index 0 is written
    ''' as 1 and index 4 as 5, and no entry has code 0.
    ''' </summary>
    Const NoLocalSolution_ = 1 'BaroclinicRadiation

    Const Submodel_ = 2 'BoundaryConditions
    Const AssimilationField_ = 3
    Const Gauge_ = 4
    Const AssimilaPlusSubModel_ = 5

    ''' <summary>
    ''' One OutputOptions dialog lives as long as this form. Inputs reads its controls whether or
    ''' not ButtonOutputOptions has ever opened it, so its settings are loaded and saved together
    ''' with this form's.
    ''' </summary>
    Private OutputOptions As New OutputOptions

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These names are data. AddInputs turns chkTide into TIDE, txtHminChezy into HMINCHEZY and
    ''' ComboEvolution into EVOLUTION, so renaming an input control changes its keyword and older
    ''' files stop matching it. RampStart has no prefix and is keyed RAMPSTART.
    ''' </summary>
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents TabColl As System.Windows.Forms.TabControl
    Friend WithEvents TabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents TabOutput As System.Windows.Forms.TabPage
    Friend WithEvents chkHDF As System.Windows.Forms.CheckBox
    Friend WithEvents chkTimeSerie As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonOutputOptions As System.Windows.Forms.Button
    Friend WithEvents chkBaroclinic As System.Windows.Forms.CheckBox
    Friend WithEvents chkContinous As System.Windows.Forms.CheckBox
    Friend WithEvents TabBoundary As System.Windows.Forms.TabPage
    Friend WithEvents TabNumerical As System.Windows.Forms.TabPage
    Friend WithEvents chkEnteringWave As System.Windows.Forms.CheckBox
    Friend WithEvents chkTide As System.Windows.Forms.CheckBox
    Friend WithEvents txtUpStream_CenterDif As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtImplicitVertAdvection As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtImplicitVertDiffusion As System.Windows.Forms.TextBox
    Friend WithEvents ComboDiscretization As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboUpstream As System.Windows.Forms.ComboBox
    Friend WithEvents Upstream As System.Windows.Forms.Label
    Friend WithEvents ComboEvolution As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkCoriolis As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkVolumeVariation As System.Windows.Forms.CheckBox
    Friend WithEvents chkHorizontalAdv As System.Windows.Forms.CheckBox
    Friend WithEvents chkHorizontalDiff As System.Windows.Forms.CheckBox
    Friend WithEvents TabInitial As System.Windows.Forms.TabPage
    Friend WithEvents GroupBaroclinic As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtBiharmonicCoef As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkConservativeHorDiff As System.Windows.Forms.CheckBox
    Friend WithEvents chkBiharmonic As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkSubmodel As System.Windows.Forms.CheckBox
    Friend WithEvents chkCycleBoundaryExplicit As System.Windows.Forms.CheckBox
    Friend WithEvents chkCycleBoundary As System.Windows.Forms.CheckBox
    Friend WithEvents chkLocalDensity As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtHminChezy As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtHminAdvection As System.Windows.Forms.TextBox
    Friend WithEvents txtVminChezy As System.Windows.Forms.TextBox
    Friend WithEvents txtSlowStart As System.Windows.Forms.TextBox
    Friend WithEvents chkNullBoundaryHorAdv As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtMinComponent As System.Windows.Forms.TextBox
    Friend WithEvents txtMinVelocity As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents chkBoundaryBaroclinic As System.Windows.Forms.CheckBox
    Friend WithEvents chkBaroclinicRamp As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtWaveDirection As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkBoxTimeSeries As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoxFluxes As System.Windows.Forms.CheckBox
    Friend WithEvents txtBoxFluxFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseBoxFlux As System.Windows.Forms.Button
    Friend WithEvents btnBrowseStatistic As System.Windows.Forms.Button
    Friend WithEvents txtStatisticFile As System.Windows.Forms.TextBox
    Friend WithEvents chkRecording As System.Windows.Forms.CheckBox
    Friend WithEvents chkResidual As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkMomentumDischarge As System.Windows.Forms.CheckBox
    Friend WithEvents chkImplicitHorAdv As System.Windows.Forms.CheckBox
    Friend WithEvents chkRelaxation As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkInitialElevation As System.Windows.Forms.CheckBox
    Friend WithEvents txtInitialElevationValue As System.Windows.Forms.TextBox
    Friend WithEvents txtInitialVelU As System.Windows.Forms.TextBox
    Friend WithEvents txtInitialVelV As System.Windows.Forms.TextBox
    Friend WithEvents chkSurfaceWaterFlux As System.Windows.Forms.CheckBox
    Friend WithEvents chkAtmPressure As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ComboBarotropicRadiation As System.Windows.Forms.ComboBox
    Friend WithEvents chkWaterDischarges As System.Windows.Forms.CheckBox
    Friend WithEvents chkTidePotencial As System.Windows.Forms.CheckBox
    Friend WithEvents chkWind As System.Windows.Forms.CheckBox
    Friend WithEvents txtWindSmoothPeriod As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ComboVelNormalBoundary As System.Windows.Forms.ComboBox
    Friend WithEvents txtInertialPeriods As System.Windows.Forms.TextBox
    Friend WithEvents RampStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkVerticalAdvection As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ComboVelTangentialBoundary As System.Windows.Forms.ComboBox
    Friend WithEvents chkVerticalDiffusion As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnergy As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' With this constructor DataFile stays Nothing. File.Exists returns False for Nothing, so Load
    ''' leaves the designer defaults in place.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Chains to the parameterless constructor so the controls exist before the path is stored.
    ''' </summary>
    Public Sub New(ByVal DataFile As String)
        Me.New()
        Me.DataFile = DataFile
    End Sub

    ''' <summary>
    ''' A position in each array is the combo's SelectedIndex, and the element at that position is
    ''' the code stored in the file.
    ''' </summary>
    Private ReadOnly BarotropicCodes() As Integer = {NoRadiation_, FlatherWindWave_, FlatherLocalSolution_, BlumbergKantha_}
    Private ReadOnly LocalSolutionCodes() As Integer = {NoLocalSolution_, Submodel_, AssimilationField_, Gauge_, AssimilaPlusSubModel_}

    'The data file holds one "KEYWORD : value" line per input control, keyed by its Name without prefix.
    Private Sub AddInputs(ByVal parent As Control, ByVal inputs As Dictionary(Of String, Control))
        ' Walks the control tree depth first. Tab pages, group boxes and other containers are
        ' recursed into, while buttons and labels have no children and add nothing.
        For Each c As Control In parent.Controls
            If TypeOf c Is CheckBox OrElse TypeOf c Is TextBox OrElse TypeOf c Is ComboBox OrElse TypeOf c Is DateTimePicker Then
                ' The prefix match is anchored and case-sensitive. If two controls reduce to the
                ' same key, the indexer keeps the last one visited, and since OutputOptions is
                ' walked after this form, its control wins.
                inputs(Regex.Replace(c.Name, "^(chk|txt|Combo)", "").ToUpper()) = c
            Else
                AddInputs(c, inputs)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a fresh map on each call, keyed by the uppercase keyword. Load and OK each call it
    ''' once.
    ''' </summary>
    Private Function Inputs() As Dictionary(Of String, Control)
        Inputs = New Dictionary(Of String, Control)
        AddInputs(Me, Inputs)
        AddInputs(OutputOptions, Inputs)
    End Function

    Private Function GetValue(ByVal c As Object) As String
        ' Relies on late binding to reach Checked, SelectedIndex and Value through an Object.
        ' Order matters: the two coded combos must be tested before the generic ComboBox case.
        If TypeOf c Is CheckBox Then Return If(c.Checked, "1", "0")
        If c Is ComboBarotropicRadiation Then Return BarotropicCodes(c.SelectedIndex)
        If c Is ComboLocalSolution Then Return LocalSolutionCodes(c.SelectedIndex)
        ' The Integer results here and on the two lines above become strings by implicit
        ' conversion.
        If TypeOf c Is ComboBox Then Return c.SelectedIndex
        ' Fields are space-separated and unpadded, so 5 Aug 2006 09:03:00 becomes "2006 8 5 9 3
        ' 0".
        If TypeOf c Is DateTimePicker Then Return CDate(c.Value).ToString("yyyy M d H m s")
        Return c.Text
    End Function

    Private Sub SetValue(ByVal c As Object, ByVal value As String)
        If TypeOf c Is CheckBox Then
            ' Any value other than exactly "1" leaves the box unchecked.
            c.Checked = (value = "1")
        ElseIf c Is ComboBarotropicRadiation Then
            ' Array.IndexOf yields -1 for a code not in the table, which clears the combo's
            ' selection. A non-numeric value makes CInt throw.
            c.SelectedIndex = Array.IndexOf(BarotropicCodes, CInt(value))
        ElseIf c Is ComboLocalSolution Then
            c.SelectedIndex = Array.IndexOf(LocalSolutionCodes, CInt(value))
        ElseIf TypeOf c Is ComboBox Then
            c.SelectedIndex = CInt(value)
        ElseIf TypeOf c Is DateTimePicker Then
            ' A Nothing provider means the current culture. The format mirrors GetValue, so "2006
            ' 8 5 9 3 0" parses back to the same moment.
            c.Value = Date.ParseExact(value, "yyyy M d H m s", Nothing)
        Else
            c.Text = value
        End If
    End Sub

    Private Sub Hydrodynamic_Load() Handles Me.Load
        ' A missing file leaves every control at its designer default.
        If Not File.Exists(DataFile) Then Return
        Dim controls As Dictionary(Of String, Control) = Inputs()
        Dim c As Control = Nothing
        For Each line As String In File.ReadAllLines(DataFile)
            ' Only the first colon splits the line, so in "STATISTICFILE : C:\data\stat.dat" the
            ' value keeps "C:\data\stat.dat" intact.
            Dim colon As Integer = line.IndexOf(":")
            ' Lines with no colon, starting with a colon, or whose key matches no control are
            ' skipped silently. Keys are compared case-sensitively after trimming, so they must be
            ' uppercase as OK writes them.
            If colon > 0 AndAlso controls.TryGetValue(line.Remove(colon).Trim(), c) Then SetValue(c, line.Substring(colon + 1).Trim())
        Next
    End Sub

    Private Sub ButtonOK_Click() Handles ButtonOK.Click
        ' Rewrites the whole file from the controls, in control-tree order with OutputOptions
        ' last. Lines that Load skipped are not carried over.
        File.WriteAllLines(DataFile, Inputs().Select(Function(p) p.Key & " : " & GetValue(p.Value)))
    End Sub

    Private Sub ButtonOutputOptions_Click() Handles ButtonOutputOptions.Click
        ' Shown modally. Changes made there reach the file only when OK on this form is pressed.
        OutputOptions.ShowDialog()
    End Sub

    Private Sub Browse(ByVal dialog As OpenFileDialog, ByVal box As TextBox)
        ' A cancelled dialog leaves the box unchanged.
        If dialog.ShowDialog() = DialogResult.OK Then box.Text = dialog.FileName
    End Sub

    ''' <summary>
    ''' Each browse handler pairs an open-file dialog with the text box whose keyword stores that
    ''' path.
    ''' </summary>
    Private Sub btnBrowseTLAG_Click() Handles btnBrowseTLAG.Click
        Browse(OpenFileTLAG, txtTLAGFile)
    End Sub

    Private Sub btnBrowseDeadZone_Click() Handles btnBrowseDeadZone.Click
        Browse(OpenFileDeadZone, txtDeadZoneFile)
    End Sub

    Private Sub btnBrowseBoxFlux_Click() Handles btnBrowseBoxFlux.Click
        Browse(OpenFileDialog2, txtBoxFluxFile)
    End Sub

    Private Sub btnBrowseStatistic_Click() Handles btnBrowseStatistic.Click
        Browse(OpenFileDialog1, txtStatisticFile)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components holds the form's non-control components and is released only on an explicit
        ' dispose, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
