Partial Class Hydrodynamic
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBaroclinicRadiation As System.Windows.Forms.ComboBox
    Friend WithEvents ComboLocalSolution As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkBottomWaterFlux As System.Windows.Forms.CheckBox
    Friend WithEvents chkNonHydrostatic As System.Windows.Forms.CheckBox
    Friend WithEvents chkSlipping As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatistics As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtTLAGFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseTLAG As System.Windows.Forms.Button
    Friend WithEvents chkBrforce As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileTLAG As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileDeadZone As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtDeadZoneFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseDeadZone As System.Windows.Forms.Button
    Friend WithEvents chkDeadZone As System.Windows.Forms.CheckBox
    Friend WithEvents chkMissingNull As System.Windows.Forms.CheckBox

    Private Sub InitializeComponent()
        ButtonOK = New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(536, 366, 80, 26)}
        ButtonCancel = New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(624, 366, 80, 26)}
        TabColl = New TabControl With {.Bounds = New Rectangle(8, 8, 696, 350)}
        TabGeneral = New TabPage("General")
        TabOutput = New TabPage("Output")
        TabBoundary = New TabPage("Boundary")
        TabNumerical = New TabPage("Numerical")
        TabInitial = New TabPage("Initial")
        GroupBox1 = New GroupBox With {.Text = "Terms", .Bounds = New Rectangle(0, 214, 688, 80)}
        GroupBaroclinic = New GroupBox With {.Text = "Baroclinic", .Bounds = New Rectangle(0, 186, 688, 52)}
        OpenFileDialog1 = New OpenFileDialog
        OpenFileDialog2 = New OpenFileDialog
        OpenFileTLAG = New OpenFileDialog
        OpenFileDeadZone = New OpenFileDialog

        chkBaroclinic = New CheckBox With {.Name = "chkBaroclinic", .Text = "Baroclinic"}
        chkNonHydrostatic = New CheckBox With {.Name = "chkNonHydrostatic", .Text = "Non-hydrostatic"}
        chkCoriolis = New CheckBox With {.Name = "chkCoriolis", .Text = "Coriolis"}
        chkAtmPressure = New CheckBox With {.Name = "chkAtmPressure", .Text = "Atmospheric pressure"}
        chkWind = New CheckBox With {.Name = "chkWind", .Text = "Wind"}
        chkTidePotencial = New CheckBox With {.Name = "chkTidePotencial", .Text = "Tide potential"}
        chkWaterDischarges = New CheckBox With {.Name = "chkWaterDischarges", .Text = "Water discharges"}
        chkMomentumDischarge = New CheckBox With {.Name = "chkMomentumDischarge", .Text = "Momentum discharge"}
        chkSurfaceWaterFlux = New CheckBox With {.Name = "chkSurfaceWaterFlux", .Text = "Surface water flux"}
        chkBottomWaterFlux = New CheckBox With {.Name = "chkBottomWaterFlux", .Text = "Bottom water flux"}
        chkBrforce = New CheckBox With {.Name = "chkBrforce", .Text = "Breaking force"}
        chkLocalDensity = New CheckBox With {.Name = "chkLocalDensity", .Text = "Local density"}
        Label5 = New Label With {.Text = "Evolution"}
        ComboEvolution = NewCombo("ComboEvolution", "Solve equations", "Read from file", "No evolution")
        Label18 = New Label With {.Text = "Wind smooth period (s)"}
        txtWindSmoothPeriod = New TextBox With {.Name = "txtWindSmoothPeriod"}
        Label10 = New Label With {.Text = "Slow start (s)"}
        txtSlowStart = New TextBox With {.Name = "txtSlowStart"}
        Label22 = New Label With {.Text = "Inertial periods"}
        txtInertialPeriods = New TextBox With {.Name = "txtInertialPeriods"}
        Label12 = New Label With {.Text = "Ramp start"}
        RampStart = New DateTimePicker With {.Name = "RampStart", .Format = DateTimePickerFormat.Custom, .CustomFormat = "yyyy-MM-dd HH:mm:ss"}
        Place(TabGeneral, 4, chkBaroclinic, chkNonHydrostatic, chkCoriolis, chkAtmPressure, chkWind, chkTidePotencial, chkWaterDischarges, chkMomentumDischarge,
              chkSurfaceWaterFlux, chkBottomWaterFlux, chkBrforce, chkLocalDensity, Label5, ComboEvolution, Label18, txtWindSmoothPeriod,
              Label10, txtSlowStart, Label22, txtInertialPeriods, Label12, RampStart)

        chkHDF = New CheckBox With {.Name = "chkHDF", .Text = "HDF output"}
        chkTimeSerie = New CheckBox With {.Name = "chkTimeSerie", .Text = "Time series"}
        chkEnergy = New CheckBox With {.Name = "chkEnergy", .Text = "Energy"}
        chkResidual = New CheckBox With {.Name = "chkResidual", .Text = "Residual"}
        chkRecording = New CheckBox With {.Name = "chkRecording", .Text = "Recording"}
        chkBoxTimeSeries = New CheckBox With {.Name = "chkBoxTimeSeries", .Text = "Box time series"}
        ButtonOutputOptions = New Button With {.Text = "Output options..."}
        chkBoxFluxes = New CheckBox With {.Name = "chkBoxFluxes", .Text = "Box fluxes"}
        txtBoxFluxFile = New TextBox With {.Name = "txtBoxFluxFile"}
        btnBrowseBoxFlux = New Button With {.Text = "Browse..."}
        chkStatistics = New CheckBox With {.Name = "chkStatistics", .Text = "Statistics"}
        txtStatisticFile = New TextBox With {.Name = "txtStatisticFile"}
        btnBrowseStatistic = New Button With {.Text = "Browse..."}
        Place(TabOutput, 4, chkHDF, chkTimeSerie, chkEnergy, chkResidual, chkRecording, chkBoxTimeSeries, ButtonOutputOptions, Nothing,
              chkBoxFluxes, txtBoxFluxFile, btnBrowseBoxFlux, Nothing, chkStatistics, txtStatisticFile, btnBrowseStatistic)

        chkTide = New CheckBox With {.Name = "chkTide", .Text = "Tide"}
        chkEnteringWave = New CheckBox With {.Name = "chkEnteringWave", .Text = "Entering wave"}
        Label19 = New Label With {.Text = "Wave direction (deg)"}
        txtWaveDirection = New TextBox With {.Name = "txtWaveDirection"}
        Label14 = New Label With {.Text = "Barotropic radiation"}
        ComboBarotropicRadiation = NewCombo("ComboBarotropicRadiation", "No radiation", "Flather wind wave", "Flather local solution", "Blumberg-Kantha")
        Label24 = New Label With {.Text = "Local solution"}
        ComboLocalSolution = NewCombo("ComboLocalSolution", "No local solution", "Submodel", "Assimilation field", "Gauge", "Assimilation plus submodel")
        Label13 = New Label With {.Text = "Normal velocity"}
        ComboVelNormalBoundary = NewCombo("ComboVelNormalBoundary", "Null value", "Null gradient")
        Label11 = New Label With {.Text = "Tangential velocity"}
        ComboVelTangentialBoundary = NewCombo("ComboVelTangentialBoundary", "Null value", "Null gradient")
        chkSubmodel = New CheckBox With {.Name = "chkSubmodel", .Text = "Submodel"}
        chkCycleBoundary = New CheckBox With {.Name = "chkCycleBoundary", .Text = "Cyclic boundary"}
        chkCycleBoundaryExplicit = New CheckBox With {.Name = "chkCycleBoundaryExplicit", .Text = "Cyclic boundary explicit"}
        chkSlipping = New CheckBox With {.Name = "chkSlipping", .Text = "Slipping"}
        chkRelaxation = New CheckBox With {.Name = "chkRelaxation", .Text = "Relaxation"}
        Label25 = New Label With {.Text = "Relaxation (TLAG) file"}
        txtTLAGFile = New TextBox With {.Name = "txtTLAGFile"}
        btnBrowseTLAG = New Button With {.Text = "Browse..."}
        chkDeadZone = New CheckBox With {.Name = "chkDeadZone", .Text = "Dead zone"}
        txtDeadZoneFile = New TextBox With {.Name = "txtDeadZoneFile"}
        btnBrowseDeadZone = New Button With {.Text = "Browse..."}
        chkMissingNull = New CheckBox With {.Name = "chkMissingNull", .Text = "Missing values null"}
        chkBoundaryBaroclinic = New CheckBox With {.Name = "chkBoundaryBaroclinic", .Text = "Baroclinic boundary"}
        chkBaroclinicRamp = New CheckBox With {.Name = "chkBaroclinicRamp", .Text = "Baroclinic ramp"}
        Label23 = New Label With {.Text = "Radiation"}
        ComboBaroclinicRadiation = NewCombo("ComboBaroclinicRadiation", "No radiation", "Radiation")
        Place(TabBoundary, 4, chkTide, chkEnteringWave, Label19, txtWaveDirection, Label14, ComboBarotropicRadiation, Label24, ComboLocalSolution,
              Label13, ComboVelNormalBoundary, Label11, ComboVelTangentialBoundary, chkSubmodel, chkCycleBoundary, chkCycleBoundaryExplicit, chkSlipping,
              chkRelaxation, Label25, txtTLAGFile, btnBrowseTLAG, chkDeadZone, txtDeadZoneFile, btnBrowseDeadZone, chkMissingNull)
        Place(GroupBaroclinic, 4, chkBoundaryBaroclinic, chkBaroclinicRamp, Label23, ComboBaroclinicRadiation)
        TabBoundary.Controls.Add(GroupBaroclinic)

        Label1 = New Label With {.Text = "Upstream/central diff."}
        txtUpStream_CenterDif = New TextBox With {.Name = "txtUpStream_CenterDif"}
        Label4 = New Label With {.Text = "Time discretization"}
        ComboDiscretization = NewCombo("ComboDiscretization", "Explicit", "Implicit")
        Label2 = New Label With {.Text = "Implicit vert. advection"}
        txtImplicitVertAdvection = New TextBox With {.Name = "txtImplicitVertAdvection"}
        Label3 = New Label With {.Text = "Implicit vert. diffusion"}
        txtImplicitVertDiffusion = New TextBox With {.Name = "txtImplicitVertDiffusion"}
        Upstream = New Label With {.Text = "Upstream order"}
        ComboUpstream = NewCombo("ComboUpstream", "1st order", "2nd order", "3rd order")
        Label6 = New Label With {.Text = "H min Chezy (m)"}
        txtHminChezy = New TextBox With {.Name = "txtHminChezy"}
        Label7 = New Label With {.Text = "H min advection (m)"}
        txtHminAdvection = New TextBox With {.Name = "txtHminAdvection"}
        Label8 = New Label With {.Text = "V min Chezy (m/s)"}
        txtVminChezy = New TextBox With {.Name = "txtVminChezy"}
        Label21 = New Label With {.Text = "Min component (m/s)"}
        txtMinComponent = New TextBox With {.Name = "txtMinComponent"}
        Label20 = New Label With {.Text = "Min velocity (m/s)"}
        txtMinVelocity = New TextBox With {.Name = "txtMinVelocity"}
        Label9 = New Label With {.Text = "Biharmonic coef."}
        txtBiharmonicCoef = New TextBox With {.Name = "txtBiharmonicCoef"}
        chkBiharmonic = New CheckBox With {.Name = "chkBiharmonic", .Text = "Biharmonic"}
        chkConservativeHorDiff = New CheckBox With {.Name = "chkConservativeHorDiff", .Text = "Conservative hor. diff."}
        chkImplicitHorAdv = New CheckBox With {.Name = "chkImplicitHorAdv", .Text = "Implicit hor. advection"}
        chkNullBoundaryHorAdv = New CheckBox With {.Name = "chkNullBoundaryHorAdv", .Text = "Null boundary hor. adv."}
        chkVolumeVariation = New CheckBox With {.Name = "chkVolumeVariation", .Text = "Volume variation"}
        chkHorizontalAdv = New CheckBox With {.Name = "chkHorizontalAdv", .Text = "Horizontal advection"}
        chkHorizontalDiff = New CheckBox With {.Name = "chkHorizontalDiff", .Text = "Horizontal diffusion"}
        chkVerticalAdvection = New CheckBox With {.Name = "chkVerticalAdvection", .Text = "Vertical advection"}
        chkVerticalDiffusion = New CheckBox With {.Name = "chkVerticalDiffusion", .Text = "Vertical diffusion"}
        Place(TabNumerical, 4, Label1, txtUpStream_CenterDif, Label4, ComboDiscretization, Label2, txtImplicitVertAdvection, Label3, txtImplicitVertDiffusion,
              Upstream, ComboUpstream, Label6, txtHminChezy, Label7, txtHminAdvection, Label8, txtVminChezy, Label21, txtMinComponent, Label20, txtMinVelocity,
              Label9, txtBiharmonicCoef, chkBiharmonic, chkConservativeHorDiff, chkImplicitHorAdv, chkNullBoundaryHorAdv)
        Place(GroupBox1, 4, chkVolumeVariation, chkHorizontalAdv, chkHorizontalDiff, chkVerticalAdvection, chkVerticalDiffusion)
        TabNumerical.Controls.Add(GroupBox1)

        chkContinous = New CheckBox With {.Name = "chkContinous", .Text = "Continuous computation"}
        chkInitialElevation = New CheckBox With {.Name = "chkInitialElevation", .Text = "Initial elevation"}
        Label17 = New Label With {.Text = "Elevation (m)"}
        txtInitialElevationValue = New TextBox With {.Name = "txtInitialElevationValue"}
        Label15 = New Label With {.Text = "Velocity U (m/s)"}
        txtInitialVelU = New TextBox With {.Name = "txtInitialVelU"}
        Label16 = New Label With {.Text = "Velocity V (m/s)"}
        txtInitialVelV = New TextBox With {.Name = "txtInitialVelV"}
        Place(TabInitial, 4, chkContinous, chkInitialElevation, Label17, txtInitialElevationValue, Label15, txtInitialVelU, Label16, txtInitialVelV)

        TabColl.TabPages.AddRange({TabGeneral, TabOutput, TabBoundary, TabNumerical, TabInitial})
        Controls.AddRange({TabColl, ButtonOK, ButtonCancel})
        ClientSize = New Size(712, 400)
        Text = "Hydrodynamic"
    End Sub

    'Puts the controls in rows of the given number of columns; Nothing leaves a cell empty.
    Friend Shared Sub Place(ByVal parent As Control, ByVal columns As Integer, ByVal ParamArray items() As Control)
        Dim width As Integer = 680 \ columns
        For i As Integer = 0 To items.Length - 1
            If items(i) Is Nothing Then Continue For
            items(i).Bounds = New Rectangle(8 + (i Mod columns) * width, 18 + (i \ columns) * 28, width - 8, 24)
            parent.Controls.Add(items(i))
        Next
    End Sub

    Private Function NewCombo(ByVal name As String, ByVal ParamArray items() As Object) As ComboBox
        NewCombo = New ComboBox With {.Name = name, .DropDownStyle = ComboBoxStyle.DropDownList}
        NewCombo.Items.AddRange(items)
        NewCombo.SelectedIndex = 0
    End Function
End Class
