<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        AddHandler picBaseMap.MouseDown, AddressOf picBaseMap_MouseDown
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents mnuApri As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSalva As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDummy1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuEsci As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuOutput As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuManuale As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDum3 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuRegister As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDummy2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenu))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuApri = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuSalva = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDummy1 = New System.Windows.Forms.ToolStripSeparator
		Me.SelectPrinterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuEsci = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuMap = New System.Windows.Forms.ToolStripMenuItem
		Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.SetCoordinatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.StackPositionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
		Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
		Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuActions = New System.Windows.Forms.ToolStripMenuItem
		Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.SizingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ThermalImpactToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
		Me.AcousticImpactToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
		Me.FlueGasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuOutput = New System.Windows.Forms.ToolStripMenuItem
		Me.SizingToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
		Me.ASCIIFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ExportKMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ThermalImpactToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ThermalASCIIFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ThermalChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ThermalMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.AcousticImpactToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.AcousticASCIIFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.AcousticChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.AcousticMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.FlueGasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuManuale = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDum3 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuRegister = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDummy2 = New System.Windows.Forms.ToolStripSeparator
		Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
		Me.SendFeedbackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.VisitWebSiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
		Me.LoadToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.LoadMapToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.SetMapCoordinatesToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.StackCoordinatesToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ClearMapToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.CopyMapToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.SaveMapToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.OptionsToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
		Me.SizingToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.SizingASCIIOutputToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.SizingExportKMLStackToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
		Me.ThermalToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.RadiationASCIIOutputToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.RadiationChartToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.RadiationMapToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
		Me.AcousticToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.NoiseASCIIOutputToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.NoiseChartToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.NoiseMapToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
		Me.FlueGasToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.FlueGasASCIIOutputToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
		Me.UserGuideToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.FeedbackToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.VisitWebSiteToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.CheckForUpdatesToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.AboutToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.RegisterToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
		Me.ExitToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.DeleteKeysToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.StatusStrip = New System.Windows.Forms.StatusStrip
		Me.lblScale = New System.Windows.Forms.ToolStripStatusLabel
		Me.lblPosition = New System.Windows.Forms.ToolStripStatusLabel
		Me.lblValue = New System.Windows.Forms.ToolStripStatusLabel
		Me.panelImage = New System.Windows.Forms.Panel
		Me.picWM = New System.Windows.Forms.PictureBox
		Me.picBaseMap = New System.Windows.Forms.PictureBox
		Me.MainMenu1.SuspendLayout()
		Me.ToolStrip1.SuspendLayout()
		Me.StatusStrip.SuspendLayout()
		Me.panelImage.SuspendLayout()
		CType(Me.picWM, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picBaseMap, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuMap, Me.mnuActions, Me.mnuOutput, Me.mnuHelp})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(811, 24)
		Me.MainMenu1.TabIndex = 0
		'
		'mnuFile
		'
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuApri, Me.mnuSalva, Me.mnuDummy1, Me.SelectPrinterToolStripMenuItem, Me.ToolStripSeparator5, Me.mnuEsci})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Size = New System.Drawing.Size(35, 20)
		Me.mnuFile.Text = "&File"
		'
		'mnuApri
		'
		Me.mnuApri.Name = "mnuApri"
		Me.mnuApri.Size = New System.Drawing.Size(149, 22)
		Me.mnuApri.Text = "&Load"
		'
		'mnuSalva
		'
		Me.mnuSalva.Name = "mnuSalva"
		Me.mnuSalva.Size = New System.Drawing.Size(149, 22)
		Me.mnuSalva.Text = "&Save"
		'
		'mnuDummy1
		'
		Me.mnuDummy1.Name = "mnuDummy1"
		Me.mnuDummy1.Size = New System.Drawing.Size(146, 6)
		'
		'SelectPrinterToolStripMenuItem
		'
		Me.SelectPrinterToolStripMenuItem.Name = "SelectPrinterToolStripMenuItem"
		Me.SelectPrinterToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
		Me.SelectPrinterToolStripMenuItem.Text = "Select printer"
		'
		'ToolStripSeparator5
		'
		Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
		Me.ToolStripSeparator5.Size = New System.Drawing.Size(146, 6)
		'
		'mnuEsci
		'
		Me.mnuEsci.Name = "mnuEsci"
		Me.mnuEsci.Size = New System.Drawing.Size(149, 22)
		Me.mnuEsci.Text = "E&xit"
		'
		'mnuMap
		'
		Me.mnuMap.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadToolStripMenuItem, Me.SetCoordinatesToolStripMenuItem, Me.StackPositionToolStripMenuItem, Me.ToolStripSeparator6, Me.ClearToolStripMenuItem, Me.ToolStripSeparator7, Me.SaveToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, Me.PrintToolStripMenuItem})
		Me.mnuMap.Name = "mnuMap"
		Me.mnuMap.Size = New System.Drawing.Size(39, 20)
		Me.mnuMap.Text = "Map"
		'
		'LoadToolStripMenuItem
		'
		Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
		Me.LoadToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
		Me.LoadToolStripMenuItem.Text = "Load"
		'
		'SetCoordinatesToolStripMenuItem
		'
		Me.SetCoordinatesToolStripMenuItem.Name = "SetCoordinatesToolStripMenuItem"
		Me.SetCoordinatesToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
		Me.SetCoordinatesToolStripMenuItem.Text = "Set coordinates"
		'
		'StackPositionToolStripMenuItem
		'
		Me.StackPositionToolStripMenuItem.Name = "StackPositionToolStripMenuItem"
		Me.StackPositionToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
		Me.StackPositionToolStripMenuItem.Text = "Stack position"
		'
		'ToolStripSeparator6
		'
		Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
		Me.ToolStripSeparator6.Size = New System.Drawing.Size(157, 6)
		'
		'ClearToolStripMenuItem
		'
		Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
		Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
		Me.ClearToolStripMenuItem.Text = "Clear"
		'
		'ToolStripSeparator7
		'
		Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
		Me.ToolStripSeparator7.Size = New System.Drawing.Size(157, 6)
		'
		'SaveToolStripMenuItem
		'
		Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
		Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
		Me.SaveToolStripMenuItem.Text = "Save"
		'
		'CopyToolStripMenuItem
		'
		Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
		Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
		Me.CopyToolStripMenuItem.Text = "Copy"
		'
		'PrintPreviewToolStripMenuItem
		'
		Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
		Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
		Me.PrintPreviewToolStripMenuItem.Text = "Print preview"
		'
		'PrintToolStripMenuItem
		'
		Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
		Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
		Me.PrintToolStripMenuItem.Text = "Print"
		'
		'mnuActions
		'
		Me.mnuActions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem, Me.SizingToolStripMenuItem, Me.ThermalImpactToolStripMenuItem1, Me.AcousticImpactToolStripMenuItem1, Me.FlueGasToolStripMenuItem})
		Me.mnuActions.Name = "mnuActions"
		Me.mnuActions.Size = New System.Drawing.Size(54, 20)
		Me.mnuActions.Text = "Actions"
		'
		'OptionsToolStripMenuItem
		'
		Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
		Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
		Me.OptionsToolStripMenuItem.Text = "Options"
		'
		'SizingToolStripMenuItem
		'
		Me.SizingToolStripMenuItem.Name = "SizingToolStripMenuItem"
		Me.SizingToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
		Me.SizingToolStripMenuItem.Text = "Sizing"
		'
		'ThermalImpactToolStripMenuItem1
		'
		Me.ThermalImpactToolStripMenuItem1.Name = "ThermalImpactToolStripMenuItem1"
		Me.ThermalImpactToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
		Me.ThermalImpactToolStripMenuItem1.Text = "Thermal impact"
		'
		'AcousticImpactToolStripMenuItem1
		'
		Me.AcousticImpactToolStripMenuItem1.Name = "AcousticImpactToolStripMenuItem1"
		Me.AcousticImpactToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
		Me.AcousticImpactToolStripMenuItem1.Text = "Acoustic impact"
		'
		'FlueGasToolStripMenuItem
		'
		Me.FlueGasToolStripMenuItem.Name = "FlueGasToolStripMenuItem"
		Me.FlueGasToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
		Me.FlueGasToolStripMenuItem.Text = "Flue gas"
		'
		'mnuOutput
		'
		Me.mnuOutput.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SizingToolStripMenuItem1, Me.ThermalImpactToolStripMenuItem, Me.AcousticImpactToolStripMenuItem, Me.FlueGasToolStripMenuItem1})
		Me.mnuOutput.Name = "mnuOutput"
		Me.mnuOutput.Size = New System.Drawing.Size(53, 20)
		Me.mnuOutput.Text = "&Output"
		'
		'SizingToolStripMenuItem1
		'
		Me.SizingToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ASCIIFileToolStripMenuItem, Me.ExportKMLToolStripMenuItem})
		Me.SizingToolStripMenuItem1.Name = "SizingToolStripMenuItem1"
		Me.SizingToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
		Me.SizingToolStripMenuItem1.Text = "Sizing"
		'
		'ASCIIFileToolStripMenuItem
		'
		Me.ASCIIFileToolStripMenuItem.Image = CType(resources.GetObject("ASCIIFileToolStripMenuItem.Image"), System.Drawing.Image)
		Me.ASCIIFileToolStripMenuItem.Name = "ASCIIFileToolStripMenuItem"
		Me.ASCIIFileToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
		Me.ASCIIFileToolStripMenuItem.Text = "ASCII file"
		'
		'ExportKMLToolStripMenuItem
		'
		Me.ExportKMLToolStripMenuItem.Image = CType(resources.GetObject("ExportKMLToolStripMenuItem.Image"), System.Drawing.Image)
		Me.ExportKMLToolStripMenuItem.Name = "ExportKMLToolStripMenuItem"
		Me.ExportKMLToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
		Me.ExportKMLToolStripMenuItem.Text = "Export KML"
		'
		'ThermalImpactToolStripMenuItem
		'
		Me.ThermalImpactToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ThermalASCIIFileToolStripMenuItem, Me.ThermalChartToolStripMenuItem, Me.ThermalMapToolStripMenuItem})
		Me.ThermalImpactToolStripMenuItem.Name = "ThermalImpactToolStripMenuItem"
		Me.ThermalImpactToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
		Me.ThermalImpactToolStripMenuItem.Text = "Thermal impact"
		'
		'ThermalASCIIFileToolStripMenuItem
		'
		Me.ThermalASCIIFileToolStripMenuItem.Image = CType(resources.GetObject("ThermalASCIIFileToolStripMenuItem.Image"), System.Drawing.Image)
		Me.ThermalASCIIFileToolStripMenuItem.Name = "ThermalASCIIFileToolStripMenuItem"
		Me.ThermalASCIIFileToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
		Me.ThermalASCIIFileToolStripMenuItem.Text = "ASCII file"
		'
		'ThermalChartToolStripMenuItem
		'
		Me.ThermalChartToolStripMenuItem.Image = CType(resources.GetObject("ThermalChartToolStripMenuItem.Image"), System.Drawing.Image)
		Me.ThermalChartToolStripMenuItem.Name = "ThermalChartToolStripMenuItem"
		Me.ThermalChartToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
		Me.ThermalChartToolStripMenuItem.Text = "Chart"
		'
		'ThermalMapToolStripMenuItem
		'
		Me.ThermalMapToolStripMenuItem.Image = CType(resources.GetObject("ThermalMapToolStripMenuItem.Image"), System.Drawing.Image)
		Me.ThermalMapToolStripMenuItem.Name = "ThermalMapToolStripMenuItem"
		Me.ThermalMapToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
		Me.ThermalMapToolStripMenuItem.Text = "Map"
		'
		'AcousticImpactToolStripMenuItem
		'
		Me.AcousticImpactToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AcousticASCIIFileToolStripMenuItem, Me.AcousticChartToolStripMenuItem, Me.AcousticMapToolStripMenuItem})
		Me.AcousticImpactToolStripMenuItem.Name = "AcousticImpactToolStripMenuItem"
		Me.AcousticImpactToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
		Me.AcousticImpactToolStripMenuItem.Text = "Acoustic impact"
		'
		'AcousticASCIIFileToolStripMenuItem
		'
		Me.AcousticASCIIFileToolStripMenuItem.Image = CType(resources.GetObject("AcousticASCIIFileToolStripMenuItem.Image"), System.Drawing.Image)
		Me.AcousticASCIIFileToolStripMenuItem.Name = "AcousticASCIIFileToolStripMenuItem"
		Me.AcousticASCIIFileToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
		Me.AcousticASCIIFileToolStripMenuItem.Text = "ASCII file"
		'
		'AcousticChartToolStripMenuItem
		'
		Me.AcousticChartToolStripMenuItem.Image = CType(resources.GetObject("AcousticChartToolStripMenuItem.Image"), System.Drawing.Image)
		Me.AcousticChartToolStripMenuItem.Name = "AcousticChartToolStripMenuItem"
		Me.AcousticChartToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
		Me.AcousticChartToolStripMenuItem.Text = "Chart"
		'
		'AcousticMapToolStripMenuItem
		'
		Me.AcousticMapToolStripMenuItem.Image = CType(resources.GetObject("AcousticMapToolStripMenuItem.Image"), System.Drawing.Image)
		Me.AcousticMapToolStripMenuItem.Name = "AcousticMapToolStripMenuItem"
		Me.AcousticMapToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
		Me.AcousticMapToolStripMenuItem.Text = "Map"
		'
		'FlueGasToolStripMenuItem1
		'
		Me.FlueGasToolStripMenuItem1.Name = "FlueGasToolStripMenuItem1"
		Me.FlueGasToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
		Me.FlueGasToolStripMenuItem1.Text = "Flue gas"
		'
		'mnuHelp
		'
		Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuManuale, Me.mnuDum3, Me.mnuRegister, Me.mnuDummy2, Me.CheckForUpdatesToolStripMenuItem, Me.ToolStripSeparator8, Me.mnuAbout, Me.SendFeedbackToolStripMenuItem, Me.VisitWebSiteToolStripMenuItem})
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Size = New System.Drawing.Size(40, 20)
		Me.mnuHelp.Text = "&Help"
		'
		'mnuManuale
		'
		Me.mnuManuale.Image = CType(resources.GetObject("mnuManuale.Image"), System.Drawing.Image)
		Me.mnuManuale.Name = "mnuManuale"
		Me.mnuManuale.Size = New System.Drawing.Size(173, 22)
		Me.mnuManuale.Text = "&Manual"
		'
		'mnuDum3
		'
		Me.mnuDum3.Name = "mnuDum3"
		Me.mnuDum3.Size = New System.Drawing.Size(170, 6)
		'
		'mnuRegister
		'
		Me.mnuRegister.Image = CType(resources.GetObject("mnuRegister.Image"), System.Drawing.Image)
		Me.mnuRegister.Name = "mnuRegister"
		Me.mnuRegister.Size = New System.Drawing.Size(173, 22)
		Me.mnuRegister.Text = "&Register"
		'
		'mnuDummy2
		'
		Me.mnuDummy2.Name = "mnuDummy2"
		Me.mnuDummy2.Size = New System.Drawing.Size(170, 6)
		'
		'CheckForUpdatesToolStripMenuItem
		'
		Me.CheckForUpdatesToolStripMenuItem.Image = CType(resources.GetObject("CheckForUpdatesToolStripMenuItem.Image"), System.Drawing.Image)
		Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
		Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
		Me.CheckForUpdatesToolStripMenuItem.Text = "Check for updates"
		'
		'ToolStripSeparator8
		'
		Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
		Me.ToolStripSeparator8.Size = New System.Drawing.Size(170, 6)
		'
		'mnuAbout
		'
		Me.mnuAbout.Image = CType(resources.GetObject("mnuAbout.Image"), System.Drawing.Image)
		Me.mnuAbout.Name = "mnuAbout"
		Me.mnuAbout.Size = New System.Drawing.Size(173, 22)
		Me.mnuAbout.Text = "&About"
		'
		'SendFeedbackToolStripMenuItem
		'
		Me.SendFeedbackToolStripMenuItem.Image = CType(resources.GetObject("SendFeedbackToolStripMenuItem.Image"), System.Drawing.Image)
		Me.SendFeedbackToolStripMenuItem.Name = "SendFeedbackToolStripMenuItem"
		Me.SendFeedbackToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
		Me.SendFeedbackToolStripMenuItem.Text = "Send feedback"
		'
		'VisitWebSiteToolStripMenuItem
		'
		Me.VisitWebSiteToolStripMenuItem.Image = CType(resources.GetObject("VisitWebSiteToolStripMenuItem.Image"), System.Drawing.Image)
		Me.VisitWebSiteToolStripMenuItem.Name = "VisitWebSiteToolStripMenuItem"
		Me.VisitWebSiteToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
		Me.VisitWebSiteToolStripMenuItem.Text = "Visit web site"
		'
		'ToolStrip1
		'
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.LoadMapToolStripButton, Me.SetMapCoordinatesToolStripButton, Me.StackCoordinatesToolStripButton, Me.ClearMapToolStripButton, Me.CopyMapToolStripButton, Me.SaveMapToolStripButton, Me.PrintToolStripButton, Me.ToolStripSeparator2, Me.OptionsToolStripButton, Me.ToolStripSeparator9, Me.SizingToolStripButton, Me.SizingASCIIOutputToolStripButton, Me.SizingExportKMLStackToolStripButton, Me.ToolStripSeparator10, Me.ThermalToolStripButton, Me.RadiationASCIIOutputToolStripButton, Me.RadiationChartToolStripButton, Me.RadiationMapToolStripButton, Me.ToolStripSeparator11, Me.AcousticToolStripButton, Me.NoiseASCIIOutputToolStripButton, Me.NoiseChartToolStripButton, Me.NoiseMapToolStripButton, Me.ToolStripSeparator3, Me.FlueGasToolStripButton, Me.FlueGasASCIIOutputToolStripButton, Me.ToolStripSeparator12, Me.UserGuideToolStripButton, Me.FeedbackToolStripButton, Me.VisitWebSiteToolStripButton, Me.CheckForUpdatesToolStripButton, Me.AboutToolStripButton, Me.RegisterToolStripButton, Me.ToolStripSeparator4, Me.ExitToolStripButton, Me.DeleteKeysToolStripButton})
		Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(811, 25)
		Me.ToolStrip1.TabIndex = 1
		Me.ToolStrip1.Text = "ToolStrip1"
		'
		'LoadToolStripButton
		'
		Me.LoadToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.LoadToolStripButton.Image = CType(resources.GetObject("LoadToolStripButton.Image"), System.Drawing.Image)
		Me.LoadToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.LoadToolStripButton.Name = "LoadToolStripButton"
		Me.LoadToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.LoadToolStripButton.Text = "Load"
		Me.LoadToolStripButton.ToolTipText = "Load project"
		'
		'SaveToolStripButton
		'
		Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
		Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.SaveToolStripButton.Name = "SaveToolStripButton"
		Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.SaveToolStripButton.Text = "Save"
		Me.SaveToolStripButton.ToolTipText = "Save project"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
		'
		'LoadMapToolStripButton
		'
		Me.LoadMapToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.LoadMapToolStripButton.Image = CType(resources.GetObject("LoadMapToolStripButton.Image"), System.Drawing.Image)
		Me.LoadMapToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.LoadMapToolStripButton.Name = "LoadMapToolStripButton"
		Me.LoadMapToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.LoadMapToolStripButton.Text = "Load map"
		'
		'SetMapCoordinatesToolStripButton
		'
		Me.SetMapCoordinatesToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.SetMapCoordinatesToolStripButton.Image = CType(resources.GetObject("SetMapCoordinatesToolStripButton.Image"), System.Drawing.Image)
		Me.SetMapCoordinatesToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.SetMapCoordinatesToolStripButton.Name = "SetMapCoordinatesToolStripButton"
		Me.SetMapCoordinatesToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.SetMapCoordinatesToolStripButton.Text = "Set map coordinates"
		'
		'StackCoordinatesToolStripButton
		'
		Me.StackCoordinatesToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.StackCoordinatesToolStripButton.Image = CType(resources.GetObject("StackCoordinatesToolStripButton.Image"), System.Drawing.Image)
		Me.StackCoordinatesToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.StackCoordinatesToolStripButton.Name = "StackCoordinatesToolStripButton"
		Me.StackCoordinatesToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.StackCoordinatesToolStripButton.Text = "Stack coordinates"
		'
		'ClearMapToolStripButton
		'
		Me.ClearMapToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ClearMapToolStripButton.Image = CType(resources.GetObject("ClearMapToolStripButton.Image"), System.Drawing.Image)
		Me.ClearMapToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ClearMapToolStripButton.Name = "ClearMapToolStripButton"
		Me.ClearMapToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.ClearMapToolStripButton.Text = "Clear map"
		'
		'CopyMapToolStripButton
		'
		Me.CopyMapToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.CopyMapToolStripButton.Image = CType(resources.GetObject("CopyMapToolStripButton.Image"), System.Drawing.Image)
		Me.CopyMapToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.CopyMapToolStripButton.Name = "CopyMapToolStripButton"
		Me.CopyMapToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.CopyMapToolStripButton.Text = "Copy map"
		'
		'SaveMapToolStripButton
		'
		Me.SaveMapToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.SaveMapToolStripButton.Image = CType(resources.GetObject("SaveMapToolStripButton.Image"), System.Drawing.Image)
		Me.SaveMapToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.SaveMapToolStripButton.Name = "SaveMapToolStripButton"
		Me.SaveMapToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.SaveMapToolStripButton.Text = "Save map"
		'
		'PrintToolStripButton
		'
		Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
		Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.PrintToolStripButton.Name = "PrintToolStripButton"
		Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.PrintToolStripButton.Text = "Print"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
		'
		'OptionsToolStripButton
		'
		Me.OptionsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.OptionsToolStripButton.Image = CType(resources.GetObject("OptionsToolStripButton.Image"), System.Drawing.Image)
		Me.OptionsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.OptionsToolStripButton.Name = "OptionsToolStripButton"
		Me.OptionsToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.OptionsToolStripButton.Text = "Options"
		'
		'ToolStripSeparator9
		'
		Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
		Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
		'
		'SizingToolStripButton
		'
		Me.SizingToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.SizingToolStripButton.Image = CType(resources.GetObject("SizingToolStripButton.Image"), System.Drawing.Image)
		Me.SizingToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.SizingToolStripButton.Name = "SizingToolStripButton"
		Me.SizingToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.SizingToolStripButton.Text = "Sizing"
		'
		'SizingASCIIOutputToolStripButton
		'
		Me.SizingASCIIOutputToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.SizingASCIIOutputToolStripButton.Image = CType(resources.GetObject("SizingASCIIOutputToolStripButton.Image"), System.Drawing.Image)
		Me.SizingASCIIOutputToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.SizingASCIIOutputToolStripButton.Name = "SizingASCIIOutputToolStripButton"
		Me.SizingASCIIOutputToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.SizingASCIIOutputToolStripButton.Text = "Sizing - ASCII output"
		'
		'SizingExportKMLStackToolStripButton
		'
		Me.SizingExportKMLStackToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.SizingExportKMLStackToolStripButton.Image = CType(resources.GetObject("SizingExportKMLStackToolStripButton.Image"), System.Drawing.Image)
		Me.SizingExportKMLStackToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.SizingExportKMLStackToolStripButton.Name = "SizingExportKMLStackToolStripButton"
		Me.SizingExportKMLStackToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.SizingExportKMLStackToolStripButton.Text = "Sizing - Export KML stack"
		'
		'ToolStripSeparator10
		'
		Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
		Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
		'
		'ThermalToolStripButton
		'
		Me.ThermalToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ThermalToolStripButton.Image = CType(resources.GetObject("ThermalToolStripButton.Image"), System.Drawing.Image)
		Me.ThermalToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ThermalToolStripButton.Name = "ThermalToolStripButton"
		Me.ThermalToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.ThermalToolStripButton.Text = "Thermal radiation"
		'
		'RadiationASCIIOutputToolStripButton
		'
		Me.RadiationASCIIOutputToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.RadiationASCIIOutputToolStripButton.Image = CType(resources.GetObject("RadiationASCIIOutputToolStripButton.Image"), System.Drawing.Image)
		Me.RadiationASCIIOutputToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.RadiationASCIIOutputToolStripButton.Name = "RadiationASCIIOutputToolStripButton"
		Me.RadiationASCIIOutputToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.RadiationASCIIOutputToolStripButton.Text = "Thermal radiation - ASCII Output"
		'
		'RadiationChartToolStripButton
		'
		Me.RadiationChartToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.RadiationChartToolStripButton.Image = CType(resources.GetObject("RadiationChartToolStripButton.Image"), System.Drawing.Image)
		Me.RadiationChartToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.RadiationChartToolStripButton.Name = "RadiationChartToolStripButton"
		Me.RadiationChartToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.RadiationChartToolStripButton.Text = "Thermal radiation - Chart"
		'
		'RadiationMapToolStripButton
		'
		Me.RadiationMapToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.RadiationMapToolStripButton.Image = CType(resources.GetObject("RadiationMapToolStripButton.Image"), System.Drawing.Image)
		Me.RadiationMapToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.RadiationMapToolStripButton.Name = "RadiationMapToolStripButton"
		Me.RadiationMapToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.RadiationMapToolStripButton.Text = "Thermal radiation - Map"
		'
		'ToolStripSeparator11
		'
		Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
		Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
		'
		'AcousticToolStripButton
		'
		Me.AcousticToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.AcousticToolStripButton.Image = CType(resources.GetObject("AcousticToolStripButton.Image"), System.Drawing.Image)
		Me.AcousticToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.AcousticToolStripButton.Name = "AcousticToolStripButton"
		Me.AcousticToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.AcousticToolStripButton.Text = "Noise"
		'
		'NoiseASCIIOutputToolStripButton
		'
		Me.NoiseASCIIOutputToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.NoiseASCIIOutputToolStripButton.Image = CType(resources.GetObject("NoiseASCIIOutputToolStripButton.Image"), System.Drawing.Image)
		Me.NoiseASCIIOutputToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.NoiseASCIIOutputToolStripButton.Name = "NoiseASCIIOutputToolStripButton"
		Me.NoiseASCIIOutputToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.NoiseASCIIOutputToolStripButton.Text = "Noise - ASCII Output"
		'
		'NoiseChartToolStripButton
		'
		Me.NoiseChartToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.NoiseChartToolStripButton.Image = CType(resources.GetObject("NoiseChartToolStripButton.Image"), System.Drawing.Image)
		Me.NoiseChartToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.NoiseChartToolStripButton.Name = "NoiseChartToolStripButton"
		Me.NoiseChartToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.NoiseChartToolStripButton.Text = "Noise - Chart"
		'
		'NoiseMapToolStripButton
		'
		Me.NoiseMapToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.NoiseMapToolStripButton.Image = CType(resources.GetObject("NoiseMapToolStripButton.Image"), System.Drawing.Image)
		Me.NoiseMapToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.NoiseMapToolStripButton.Name = "NoiseMapToolStripButton"
		Me.NoiseMapToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.NoiseMapToolStripButton.Text = "Noise - Map"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
		'
		'FlueGasToolStripButton
		'
		Me.FlueGasToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.FlueGasToolStripButton.Image = CType(resources.GetObject("FlueGasToolStripButton.Image"), System.Drawing.Image)
		Me.FlueGasToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.FlueGasToolStripButton.Name = "FlueGasToolStripButton"
		Me.FlueGasToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.FlueGasToolStripButton.Text = "Flue gas"
		'
		'FlueGasASCIIOutputToolStripButton
		'
		Me.FlueGasASCIIOutputToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.FlueGasASCIIOutputToolStripButton.Image = CType(resources.GetObject("FlueGasASCIIOutputToolStripButton.Image"), System.Drawing.Image)
		Me.FlueGasASCIIOutputToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.FlueGasASCIIOutputToolStripButton.Name = "FlueGasASCIIOutputToolStripButton"
		Me.FlueGasASCIIOutputToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.FlueGasASCIIOutputToolStripButton.Text = "Flue gas - ASCII Output"
		'
		'ToolStripSeparator12
		'
		Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
		Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
		'
		'UserGuideToolStripButton
		'
		Me.UserGuideToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.UserGuideToolStripButton.Image = CType(resources.GetObject("UserGuideToolStripButton.Image"), System.Drawing.Image)
		Me.UserGuideToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.UserGuideToolStripButton.Name = "UserGuideToolStripButton"
		Me.UserGuideToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.UserGuideToolStripButton.Text = "User guide"
		'
		'FeedbackToolStripButton
		'
		Me.FeedbackToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.FeedbackToolStripButton.Image = CType(resources.GetObject("FeedbackToolStripButton.Image"), System.Drawing.Image)
		Me.FeedbackToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.FeedbackToolStripButton.Name = "FeedbackToolStripButton"
		Me.FeedbackToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.FeedbackToolStripButton.Text = "Send feedback"
		'
		'VisitWebSiteToolStripButton
		'
		Me.VisitWebSiteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.VisitWebSiteToolStripButton.Image = CType(resources.GetObject("VisitWebSiteToolStripButton.Image"), System.Drawing.Image)
		Me.VisitWebSiteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.VisitWebSiteToolStripButton.Name = "VisitWebSiteToolStripButton"
		Me.VisitWebSiteToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.VisitWebSiteToolStripButton.Text = "Web site"
		'
		'CheckForUpdatesToolStripButton
		'
		Me.CheckForUpdatesToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.CheckForUpdatesToolStripButton.Image = CType(resources.GetObject("CheckForUpdatesToolStripButton.Image"), System.Drawing.Image)
		Me.CheckForUpdatesToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.CheckForUpdatesToolStripButton.Name = "CheckForUpdatesToolStripButton"
		Me.CheckForUpdatesToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.CheckForUpdatesToolStripButton.Text = "Check for updates"
		'
		'AboutToolStripButton
		'
		Me.AboutToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.AboutToolStripButton.Image = CType(resources.GetObject("AboutToolStripButton.Image"), System.Drawing.Image)
		Me.AboutToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.AboutToolStripButton.Name = "AboutToolStripButton"
		Me.AboutToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.AboutToolStripButton.Text = "About"
		'
		'RegisterToolStripButton
		'
		Me.RegisterToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.RegisterToolStripButton.Image = CType(resources.GetObject("RegisterToolStripButton.Image"), System.Drawing.Image)
		Me.RegisterToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.RegisterToolStripButton.Name = "RegisterToolStripButton"
		Me.RegisterToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.RegisterToolStripButton.Text = "Register"
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
		'
		'ExitToolStripButton
		'
		Me.ExitToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ExitToolStripButton.Image = CType(resources.GetObject("ExitToolStripButton.Image"), System.Drawing.Image)
		Me.ExitToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ExitToolStripButton.Name = "ExitToolStripButton"
		Me.ExitToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.ExitToolStripButton.Text = "Exit"
		'
		'DeleteKeysToolStripButton
		'
		Me.DeleteKeysToolStripButton.BackColor = System.Drawing.Color.Red
		Me.DeleteKeysToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.DeleteKeysToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.DeleteKeysToolStripButton.Name = "DeleteKeysToolStripButton"
		Me.DeleteKeysToolStripButton.Size = New System.Drawing.Size(67, 17)
		Me.DeleteKeysToolStripButton.Text = "Delete keys"
		Me.DeleteKeysToolStripButton.Visible = False
		'
		'StatusStrip
		'
		Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblScale, Me.lblPosition, Me.lblValue})
		Me.StatusStrip.Location = New System.Drawing.Point(0, 500)
		Me.StatusStrip.Name = "StatusStrip"
		Me.StatusStrip.Size = New System.Drawing.Size(811, 22)
		Me.StatusStrip.TabIndex = 2
		Me.StatusStrip.Text = "StatusStrip"
		'
		'lblScale
		'
		Me.lblScale.Name = "lblScale"
		Me.lblScale.Size = New System.Drawing.Size(111, 17)
		Me.lblScale.Text = "ToolStripStatusLabel1"
		'
		'lblPosition
		'
		Me.lblPosition.Name = "lblPosition"
		Me.lblPosition.Size = New System.Drawing.Size(111, 17)
		Me.lblPosition.Text = "ToolStripStatusLabel1"
		'
		'lblValue
		'
		Me.lblValue.Name = "lblValue"
		Me.lblValue.Size = New System.Drawing.Size(111, 17)
		Me.lblValue.Text = "ToolStripStatusLabel1"
		'
		'panelImage
		'
		Me.panelImage.Controls.Add(Me.picWM)
		Me.panelImage.Controls.Add(Me.picBaseMap)
		Me.panelImage.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panelImage.Location = New System.Drawing.Point(0, 49)
		Me.panelImage.Name = "panelImage"
		Me.panelImage.Size = New System.Drawing.Size(811, 451)
		Me.panelImage.TabIndex = 3
		'
		'picWM
		'
		Me.picWM.BackColor = System.Drawing.SystemColors.Control
		Me.picWM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.picWM.Cursor = System.Windows.Forms.Cursors.Default
		Me.picWM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picWM.Image = CType(resources.GetObject("picWM.Image"), System.Drawing.Image)
		Me.picWM.Location = New System.Drawing.Point(583, 385)
		Me.picWM.Name = "picWM"
		Me.picWM.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picWM.Size = New System.Drawing.Size(85, 29)
		Me.picWM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picWM.TabIndex = 29
		Me.picWM.TabStop = False
		Me.picWM.Visible = False
		'
		'picBaseMap
		'
		Me.picBaseMap.Location = New System.Drawing.Point(12, 3)
		Me.picBaseMap.Name = "picBaseMap"
		Me.picBaseMap.Size = New System.Drawing.Size(237, 141)
		Me.picBaseMap.TabIndex = 0
		Me.picBaseMap.TabStop = False
		'
		'frmMenu
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me.ClientSize = New System.Drawing.Size(811, 522)
		Me.Controls.Add(Me.panelImage)
		Me.Controls.Add(Me.StatusStrip)
		Me.Controls.Add(Me.ToolStrip1)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(10, 36)
		Me.Name = "frmMenu"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "FLARES"
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.StatusStrip.ResumeLayout(False)
		Me.StatusStrip.PerformLayout()
		Me.panelImage.ResumeLayout(False)
		Me.panelImage.PerformLayout()
		CType(Me.picWM, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picBaseMap, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents mnuActions As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents SizingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Friend WithEvents LoadToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents ExitToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents ThermalToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents AcousticToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents OptionsToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents UserGuideToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents mnuMap As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents LoadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents SetCoordinatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents StackPositionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
	Friend WithEvents panelImage As System.Windows.Forms.Panel
    Friend WithEvents picBaseMap As System.Windows.Forms.PictureBox
    Friend WithEvents ThermalImpactToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThermalASCIIFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThermalChartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcousticImpactToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcousticASCIIFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcousticChartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThermalMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcousticMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SizingToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LoadMapToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SetMapCoordinatesToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StackCoordinatesToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ClearMapToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveMapToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyMapToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblPosition As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblScale As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SelectPrinterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SizingToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ASCIIFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportKMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SendFeedbackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisitWebSiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents picWM As System.Windows.Forms.PictureBox
    Friend WithEvents ThermalImpactToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcousticImpactToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FeedbackToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents VisitWebSiteToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckForUpdatesToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AboutToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RegisterToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SizingASCIIOutputToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SizingExportKMLStackToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RadiationASCIIOutputToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RadiationChartToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RadiationMapToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NoiseASCIIOutputToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NoiseChartToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NoiseMapToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteKeysToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FlueGasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlueGasToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FlueGasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlueGasASCIIOutputToolStripButton As ToolStripButton
#End Region 
End Class
