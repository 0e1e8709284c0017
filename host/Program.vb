' The start: does the host's part and no more. It creates the host stand-in's application with a
' BatchSep block whose components come from the command line, writes the install key the control
' reads for its bin folder (the folder holding ThermalFluidLibrary.xml), creates the control, hands
' it the block and shows it in a window with the host's Run, Pause, Step and Rewind.
' Usage: BatchSepHost [component ...]   (default: WATER METHANOL ETHANOL)
Imports AspenCustomModelerLibrary
Imports BatchSep

Public Module Program

    <STAThread>
    Public Function Main(ByVal args As String()) As Integer
        Application.EnableVisualStyles()
        Dim components As String() = If(args.Length > 0, args, New String() {"WATER", "METHANOL", "ETHANOL"})

        Dim host As New AspenCustomModeler()
        host.Simulation.Flowsheet.Properties.SetComponents(components)
        Dim block As ModelObject = host.Simulation.Flowsheet.AddBlock("B1")

        Dim control As New ctlBatchSep()
        WriteInstallKey(control.InternalVersion, AppDomain.CurrentDomain.BaseDirectory)
        control.Dock = DockStyle.Fill
        control.ControlContext = block

        Dim form As New Form With {.Text = "BatchSep - " & block.Name, .Size = New Size(1000, 720)}
        Dim bar As New ToolStrip With {.Dock = DockStyle.Top}
        Dim timeLabel As New ToolStripLabel("Time 0")
        AddButton(bar, "Run", Sub() host.Simulation.Run())
        AddButton(bar, "Pause", Sub() host.Simulation.Pause())
        AddButton(bar, "Step", Sub() host.Simulation.Step())
        AddButton(bar, "Rewind", Sub() host.Simulation.Rewind())
        bar.Items.Add(timeLabel)
        Dim clock As New Timer With {.Interval = 250}
        AddHandler clock.Tick, Sub() timeLabel.Text = "Time " & host.Simulation.Time.ToString("0.###")
        clock.Start()
        form.Controls.Add(control)
        form.Controls.Add(bar)
        Application.Run(form)
        Return 0
    End Function

    Private Sub AddButton(ByVal bar As ToolStrip, ByVal text As String, ByVal action As Action)
        Dim b As New ToolStripButton(text)
        AddHandler b.Click, Sub() action()
        bar.Items.Add(b)
    End Sub

    ''' <summary>The key Utilities.AMSystemBinDir reads (its path text as the control builds it), value "bin".</summary>
    Private Sub WriteInstallKey(ByVal version As String, ByVal binDir As String)
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\\BelneLia\\AMSystem\\" + version + "\\dir")
            key.SetValue("bin", binDir)
        End Using
    End Sub

End Module
