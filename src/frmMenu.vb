' Runs the main window of the flare program. At load it fixes the thread culture, sets up the
' shared oFL object and the license check, and checks the hash of flaresd.dll. From there the user
' can open and save configuration files, load a base map, georeference it and mark the stack on
' it. Most calculation, chart and map commands only open other forms, after shared flags are set
' to pick what they show; ManageMenuItems enables every button from the shared bLoaded,
' bGeoreferenced, bStackPositioned and bCalculated flags and is called again when the map or
' configuration changes. MouseMove turns picBaseMap pixels into map units through PointIniPixels,
' PointIniUnits and dScale, and, while a thermal or noise map is flagged, into a value at that
' point. Many commands first set oFL.FX and test oFL.bCS; when it is True they wait a random time
' and close this form, which ends the program.
#Region "Imports"
Option Strict Off
Option Explicit On

Imports System.Drawing.Imaging
Imports System.Xml
Imports QlmLicenseLib
Imports System.Drawing.Printing

#End Region

''' <summary>
''' The form keeps little state of its own: the map, options, impact records and oFL are shared
''' variables that it reads and writes directly, so another form can change what the next repaint,
''' mouse move or ManageMenuItems call sees.
''' </summary>
Friend Class frmMenu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Created in InitialiseVariables during load, then passed to frmR and used by
    ''' DeleteKeysToolStripButton, so it is Nothing until that method has run.
    ''' </summary>
    Protected lic As QLM.LV
    ''' <summary>
    ''' Pixel inside picBaseMap where a mouse button last went down; MouseMove subtracts the current
    ''' pointer position from it while the left button is held to scroll the panel.
    ''' </summary>
    Dim m_PanStartPoint As New Point
    ''' <summary>
    ''' Rectangles in picBaseMap coordinates that the Paint handler fills as ellipses. Every method
    ''' here that adds one clears the list first, so it holds at most one marker; ClearMap empties
    ''' it.
    ''' </summary>
    Friend m_Markers As New List(Of Rectangle)


    Private Sub frmMenu_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' This form is the main form and is loaded at program start-up

        Me.Text = "FLARES"

        ' Set the culture to English-US in order to always have the same strings
        ' defining real numbers, i.e. the decimal point will always be a period.
        UserCultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        ' The switch comes before Initialise and before any world file is parsed, so the CSng
        ' calls in ReadWorldFile read a period as the decimal separator whatever the user's
        ' regional settings are; the user's own culture is kept in UserCultureInfo.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US", False)

        ' AutoScroll lets the panel scroll when picBaseMap, sized to its image by AutoSize, is
        ' larger than the panel; MouseMove pans by setting AutoScrollPosition.
        panelImage.AutoScroll = True

        ' The scale, position and value labels stay empty and hidden until ShowImageMap,
        ' ReadWorldFile or MouseMove fills them.
        lblScale.Text = String.Empty
        lblScale.Visible = False
        lblPosition.Text = String.Empty
        lblPosition.Visible = False
        lblValue.Text = String.Empty
        lblValue.Visible = False

        ' Initialise runs first, then InitialiseVariables, which creates oFL; the hash check below
        ' and the bCS tests in the command handlers all depend on that object.
        Initialise()
        InitialiseVariables()

        Text = Text & " (Evaluation version)"

        ' Buttons start enabled or disabled from the shared flags as they stand after
        ' initialisation; later changes call ManageMenuItems again.
        ManageMenuItems()

        Dim path As String = Application.StartupPath
        Dim fullPath As String = path & "\flaresd.dll"
        ' GetSHA1 hashes flaresd.dll in the start-up folder; oFL.Buio turns that hash into the
        ' value that is compared with the fixed string.
        Dim sha1 As String = GetSHA1(fullPath)
        If oFL.Buio(sha1) <> "+kPXe5PJddV8+sjlVR2jFkqzjJ5PiQ7Gm+Kvo/Mb2KP+LNfWkhR78p9dKGqDnLHd" Then
            ' Closing raises FormClosed, whose End stops the process, so a mismatch ends the
            ' program right after load.
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Builds oFL, reads the start-up data file through it and settles the key passed to the
    ''' license check; a failed check shows the license dialog before start-up continues.
    ''' </summary>
    Sub InitialiseVariables()

        ' oFL must exist before anything else here, because the rest of this method and the bCS
        ' checks in the command handlers use it.
        oFL = New Flaresd.Flaresd
        oFL.fDebug = modDichiarazioni.ProgramInfo.sDebugFile
        bPlotGrids = False

        Dim licenseValided As Boolean = False
        Dim sString As String = String.Empty

        Dim sInfoStartUp As String

        Dim sKey As String = String.Empty
        Dim sVal As String

        Dim sPath As String

        ' The common application data folder is shared by all users of the machine; the subfolder
        ' is created on first run so that fla.dat can be placed there.
        sPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\ZalroniaSw\Flares"
        If System.IO.Directory.Exists(sPath) = False Then
            System.IO.Directory.CreateDirectory(sPath)
        End If

        ' sPath has no trailing separator, so the backslash is written into the name.
        sInfoStartUp = sPath + "\fla.dat"

        ' F and Pos are set before Prendi, the call after which R2 and CI2 are read.
        oFL.F = sInfoStartUp
        oFL.Pos = String.Empty

        oFL.Prendi()
        sVal = oFL.R2
        sKey = oFL.CI2

        Dim sString2 As String

        ' Whatever CI2 returned, sKey ends up equal to the getHash_Id value, because the If
        ' replaces it whenever the two differ.
        sString2 = oFL.getHash_Id()
        If sKey <> sString2 Then
            sKey = sString2
        End If

        bPlotGrids = False

        ' The validator is created only once the key is settled; licenseValided and sString are
        ' passed with the key and are not read again in this method.
        lic = New QLM.LV()

        ' On failure the dialog is modal, so start-up waits for it to close; it receives sString2,
        ' the getHash_Id value, rather than an empty string.
        If Not lic.ValidateLicenseAtStartup(sKey, licenseValided, sString) Then
            DisplayLicenseForm(sString2)
        End If

        ' bEXA is tested only after the possible dialog, so whatever it holds once that dialog
        ' closes decides whether the application exits here.
        If bEXA Then
            Application.Exit()
        End If

    End Sub

    ''' <summary>
    ''' Modal, so the caller resumes only after frmR closes. Start-up passes the getHash_Id value;
    ''' the Register menu item and toolbar button pass an empty string.
    ''' </summary>
    Private Sub DisplayLicenseForm(ByVal computerID As String)
        Dim lForm As New frmR(lic, computerID)
        lForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' End stops the process at once, so closing this main form by any route (the Exit commands, a
    ''' failed hash check or a bCS branch) ends the program even while other forms are open.
    ''' </summary>
    Private Sub frmMenu_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    Public Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
        frmAbout.ShowDialog()
    End Sub

    Public Sub mnuEsci_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEsci.Click
        ' Goes through FormClosed, so exiting from the menu ends the whole program.
        Me.Close()
    End Sub


    Public Sub mnuManuale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuManuale.Click
        ' OpenFile receives the path held in sUserGuideFile; the toolbar button does the same.
        OpenFile(sUserGuideFile)
    End Sub

    Public Sub mnuRegister_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRegister.Click
        DisplayLicenseForm(String.Empty)
    End Sub

    Public Sub mnuSalva_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSalva.Click
        SaveConfiguration()
    End Sub

    ''' <summary>
    ''' Asks for a target .flares file, suggesting the last one used, then saves the XmlDocument
    ''' that modConfiguration.CreateXmlFile returns.
    ''' </summary>
    Private Sub SaveConfiguration()

        Dim SaveFileDialog1 As New SaveFileDialog
        SaveFileDialog1.Filter = "Flares configuration file (*.flares)|*.flares"
        ' When a file was used before, the dialog opens on that name, so saving again defaults to
        ' overwriting it.
        If sConfigurationFile <> String.Empty Then
            SaveFileDialog1.FileName = sConfigurationFile
        End If

        ' Cancel leaves sConfigurationFile unchanged and writes nothing; OK replaces it with the
        ' chosen path even if the save below then fails.
        If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            sConfigurationFile = SaveFileDialog1.FileName
            SaveFileDialog1 = Nothing
        Else
            SaveFileDialog1 = Nothing
            Exit Sub
        End If

        If sConfigurationFile = String.Empty Then
            Exit Sub
        End If

        Try

            Dim oXmlDoc As XmlDocument

            ' Any exception from building or saving the document is caught below and reported with
            ' the file name; the method then returns.
            oXmlDoc = modConfiguration.CreateXmlFile()
            oXmlDoc.Save(sConfigurationFile)


        Catch ex As Exception
            MessageBox.Show("Error saving file '" & sConfigurationFile & "'" & vbCrLf & ex.Message, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' FX is set to this executable's path before bCS is read. When bCS is True the handler waits a
    ''' random 1000 to 5999 ms, the upper bound of Random.Next being exclusive, then closes the form
    ''' and so ends the program; otherwise it opens the sizing dialog modally.
    ''' </summary>
    Private Sub SizingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SizingToolStripMenuItem.Click
        Dim sReference As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
        oFL.FX = sReference
        If oFL.bCS Then
            Dim pause As Integer
            Dim generator As New Random
            pause = generator.Next(1000, 6000)
            Dim pauseUntil As Date = Now.AddMilliseconds(pause)
            ' Busy wait on the clock; DoEvents keeps painting and input going during the pause.
            Do
                Application.DoEvents()
            Loop While Now <= pauseUntil
            Me.Close()
        Else
            frmDimensionamento.ShowDialog()
        End If
    End Sub

    Private Sub mnuApri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuApri.Click
        LoadConfiguration()
    End Sub

    ''' <summary>
    ''' Asks for a .flares file and loads it through modConfiguration.bLoadConfiguration, then
    ''' repairs sample paths and refreshes the unit labels, map and menus; a cancelled dialog or a
    ''' failed load returns before any of these refresh steps.
    ''' </summary>
    Private Sub LoadConfiguration()

        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Filter = "Flares configuration file (*.flares)|*.flares"
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.SupportMultiDottedExtensions = True
        OpenFileDialog1.Title = "Flares configuration file"
        OpenFileDialog1.DefaultExt = "*.flares"

        ' The temporary files folder is the starting folder only before the first configuration
        ' has been chosen; later the dialog uses its own default folder.
        If sConfigurationFile = String.Empty Then
            OpenFileDialog1.InitialDirectory = Options.sTemporaryFilesFolder
        End If

        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' sConfigurationFile is replaced before loading, so a later save defaults to this file
            ' even when the load fails.
            sConfigurationFile = OpenFileDialog1.FileName
            OpenFileDialog1 = Nothing
        Else
            OpenFileDialog1 = Nothing
            Exit Sub
        End If

        If sConfigurationFile = String.Empty Then
            Exit Sub
        End If

        ' A False result skips the path fix, the relabelling and the map and menu refresh, leaving
        ' the screen as it was.
        If modConfiguration.bLoadConfiguration() = False Then
            Exit Sub
        End If

        ' The paths must be fixed before ShowImageMap opens BaseMap.sFile. Only then are units
        ' relabelled, the map shown and the menu refreshed, also where there is no map.
        FixSamplePaths()
        modSetup.ChangeLabelsUnits()
        ShowImageMap()
        ManageMenuItems()

    End Sub

    ''' <summary>
    ''' Acts only when the loaded temporary folder is the placeholder
    ''' C:\__USER_WORKING_DIRECTORY__\. It then points that folder, and each of the four stored
    ''' files that sits in the placeholder folder, at ProgramInfo.sApplicationFolder, keeping the
    ''' file names.
    ''' </summary>
    Private Sub FixSamplePaths()
        If Options.sTemporaryFilesFolder <> "C:\__USER_WORKING_DIRECTORY__\" Then
            Exit Sub
        End If
        Options.sTemporaryFilesFolder = ProgramInfo.sApplicationFolder

        If Trim(BaseMap.sFile) <> String.Empty Then
            Dim sFile As String = BaseMap.sFile
            Dim sDir As String
            sDir = System.IO.Path.GetDirectoryName(sFile)
            ' GetDirectoryName drops the trailing separator: for
            ' C:\__USER_WORKING_DIRECTORY__\map.png it returns C:\__USER_WORKING_DIRECTORY__,
            ' which is why this test has no final backslash while the folder test above has one.
            If sDir = "C:\__USER_WORKING_DIRECTORY__" Then
                ' Plain concatenation with no separator added, so map.png becomes
                ' sApplicationFolder followed directly by map.png.
                BaseMap.sFile = ProgramInfo.sApplicationFolder & System.IO.Path.GetFileName(sFile)
            End If
        End If

        ' The three KML paths follow the same rule; an empty path or a file in any other folder is
        ' left unchanged.
        If Trim(KMLStackExport.sFile) <> String.Empty Then
            Dim sFile As String = KMLStackExport.sFile
            Dim sDir As String
            sDir = System.IO.Path.GetDirectoryName(sFile)
            If sDir = "C:\__USER_WORKING_DIRECTORY__" Then
                KMLStackExport.sFile = ProgramInfo.sApplicationFolder & System.IO.Path.GetFileName(sFile)
            End If
        End If

        If Trim(KMLExportNoise.sFile) <> String.Empty Then
            Dim sFile As String = KMLExportNoise.sFile
            Dim sDir As String
            sDir = System.IO.Path.GetDirectoryName(sFile)
            If sDir = "C:\__USER_WORKING_DIRECTORY__" Then
                KMLExportNoise.sFile = ProgramInfo.sApplicationFolder & System.IO.Path.GetFileName(sFile)
            End If
        End If

        If Trim(KMLExportRadiation.sFile) <> String.Empty Then
            Dim sFile As String = KMLExportRadiation.sFile
            Dim sDir As String
            sDir = System.IO.Path.GetDirectoryName(sFile)
            If sDir = "C:\__USER_WORKING_DIRECTORY__" Then
                KMLExportRadiation.sFile = ProgramInfo.sApplicationFolder & System.IO.Path.GetFileName(sFile)
            End If
        End If

    End Sub

    Private Sub LoadToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadToolStripButton.Click
        ' Same load path as the Open menu item.
        LoadConfiguration()
    End Sub

    ''' <summary>
    ''' Same FX and bCS check as the sizing handlers; when bCS is False the configuration is saved.
    ''' </summary>
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Dim sReference As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
        oFL.FX = sReference
        If oFL.bCS Then
            Dim pause As Integer
            Dim generator As New Random
            pause = generator.Next(1000, 6000)
            Dim pauseUntil As Date = Now.AddMilliseconds(pause)
            Do
                Application.DoEvents()
            Loop While Now <= pauseUntil
            Me.Close()
        Else
            SaveConfiguration()
        End If
    End Sub


    ''' <summary>
    ''' Same FX and bCS check; otherwise frmImpattoTermico opens modeless with Show, so the main
    ''' form stays usable while it is open.
    ''' </summary>
    Private Sub ThermalToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThermalToolStripButton.Click
        Dim sReference As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
        oFL.FX = sReference
        If oFL.bCS Then
            Dim pause As Integer
            Dim generator As New Random
            pause = generator.Next(1000, 6000)
            Dim pauseUntil As Date = Now.AddMilliseconds(pause)
            Do
                Application.DoEvents()
            Loop While Now <= pauseUntil
            Me.Close()
        Else
            frmImpattoTermico.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same FX and bCS check; otherwise frmImpattoAcustico opens modeless.
    ''' </summary>
    Private Sub AcousticToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcousticToolStripButton.Click
        Dim sReference As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
        oFL.FX = sReference
        If oFL.bCS Then
            Dim pause As Integer
            Dim generator As New Random
            pause = generator.Next(1000, 6000)
            Dim pauseUntil As Date = Now.AddMilliseconds(pause)
            Do
                Application.DoEvents()
            Loop While Now <= pauseUntil
            Me.Close()
        Else
            frmImpattoAcustico.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same FX and bCS check; otherwise the options dialog opens modally.
    ''' </summary>
    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        Dim sReference As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
        oFL.FX = sReference
        If oFL.bCS Then
            Dim pause As Integer
            Dim generator As New Random
            pause = generator.Next(1000, 6000)
            Dim pauseUntil As Date = Now.AddMilliseconds(pause)
            Do
                Application.DoEvents()
            Loop While Now <= pauseUntil
            Me.Close()
        Else
            frmOptions.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Toolbar twin of the options menu item, with the same check.
    ''' </summary>
    Private Sub OptionsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripButton.Click
        Dim sReference As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
        oFL.FX = sReference
        If oFL.bCS Then
            Dim pause As Integer
            Dim generator As New Random
            pause = generator.Next(1000, 6000)
            Dim pauseUntil As Date = Now.AddMilliseconds(pause)
            Do
                Application.DoEvents()
            Loop While Now <= pauseUntil
            Me.Close()
        Else
            frmOptions.ShowDialog()
        End If
    End Sub

    Private Sub UserGuideToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserGuideToolStripButton.Click
        OpenFile(sUserGuideFile)
    End Sub

    Private Sub LoadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadToolStripMenuItem.Click

        ' Same path as the Load Map toolbar button.
        LoadBaseMap()

    End Sub

    ''' <summary>
    ''' Lets the user pick an image and shows it. ShowImageMap runs even after Cancel and reloads
    ''' the unchanged BaseMap.sFile, so Cancel redraws the current map and its watermark, or does
    ''' nothing when no map was ever chosen.
    ''' </summary>
    Private Sub LoadBaseMap()

        Dim OpenFileDialog1 As New OpenFileDialog
        ' The first filter entry, selected by default, covers all four accepted extensions; .tif
        ' is not offered here although ReadWorldFile knows its world-file extension.
        OpenFileDialog1.Filter = "Common Graphic Files|*.png;*.jpg;*.bmp;*.gif"
        OpenFileDialog1.Filter &= "|Portable Network Graphics (*.png)|*.png"
        OpenFileDialog1.Filter &= "|JPG Files (*.jpg)|*.jpg"
        OpenFileDialog1.Filter &= "|Windows Bitmap (*.bmp)|*.bmp"
        OpenFileDialog1.Filter &= "|Compuserve GIF|*.gif"
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.SupportMultiDottedExtensions = True
        OpenFileDialog1.Title = "Flares base map file"
        OpenFileDialog1.DefaultExt = "*.png"

        ' Before any map has been chosen the dialog starts in the temporary files folder.
        If BaseMap.sFile = String.Empty Then
            OpenFileDialog1.InitialDirectory = Options.sTemporaryFilesFolder
        End If
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            BaseMap.sFile = OpenFileDialog1.FileName
            ' The previous map's scale does not hold for the chosen one, which brings its own world
            ' file or is georeferenced anew.
            BaseMap.dScale = 0
            BaseMap.bGeoreferenced = False
        End If
        OpenFileDialog1 = Nothing

        ShowImageMap()

    End Sub

    ''' <summary>
    ''' Loads BaseMap.sFile into picBaseMap and gets a scale, either from a dScale already set or
    ''' from a world file. It places the stack marker when the scale was already set, stamps the
    ''' watermark grid into the image and refreshes the menus.
    ''' </summary>
    Private Sub ShowImageMap()

        ' Reset first, so every early return leaves bLoaded False; the returns inside the Try also
        ' skip the ManageMenuItems call at the end, which LoadConfiguration makes itself.
        BaseMap.bLoaded = False

        Try

            ' No map chosen yet: nothing is shown and no message appears.
            If BaseMap.sFile = String.Empty Then
                Exit Sub
            End If

            If Not System.IO.File.Exists(BaseMap.sFile) Then
                MessageBox.Show("Cannot load map because file " & vbCrLf & BaseMap.sFile & vbCrLf & "does not exist.", _
                                sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' A Bitmap built from a file keeps that file open while the bitmap is alive, so the
            ' one shown before is disposed.
            Dim bitmap As New System.Drawing.Bitmap(BaseMap.sFile)

            ' The new bitmap is built before the old one is disposed, so a load that throws,
            ' caught below, keeps the previous image on screen.
            If picBaseMap.Image IsNot Nothing Then picBaseMap.Image.Dispose()
            picBaseMap.Image = bitmap

            ' AutoSize makes picBaseMap exactly the size of the image, so mouse coordinates on it
            ' are image pixels and the panel scrolls when the image is larger.
            picBaseMap.SizeMode = PictureBoxSizeMode.AutoSize

            BaseMap.bLoaded = True

        Catch ex As Exception

            Dim sError As String = "Error loading map." & vbCrLf & ex.Message
            IssueErrorMessage(sError)
            Exit Sub
        End Try

        ' A configuration can bring its own scale; only when dScale is 0, as after LoadBaseMap, is
        ' a world file looked for. With dScale 0.5 the label reads Scale: 0.50000, then the Units
        ' enum name and /pixel.
        If BaseMap.dScale > 0 Then
            ' La mappa è georeferenziata, non occorre leggere il world file
            BaseMap.bGeoreferenced = True
            lblScale.Text = "Scale: " & BaseMap.dScale.ToString("f5") & " " & BaseMap.Units.ToString & "/pixel"
            lblScale.Visible = True

            ' The marker is placed only on this branch; a scale found by ReadWorldFile does not
            ' place it.
            PlaceStackMarker()
        Else
            ' La mappa non è ancora georeferenziata
            ' prova a leggere il World file
            ReadWorldFile()

        End If

        Try


            Dim im As Bitmap
            Dim wm As Bitmap
            wm = New Bitmap(picWM.Image)
            ' Both copies are taken before any stamping, so im holds the map as loaded for every
            ' DrawWatermark call.
            im = New Bitmap(picBaseMap.Image)

            ' Drawing goes straight into the displayed image. Graphics.FromImage throws for
            ' indexed-pixel images such as GIFs, and the empty Catch then leaves the map without
            ' watermark.
            Dim grfx As Graphics = Graphics.FromImage(picBaseMap.Image)

            ' The grid is centred. For a 1000 by 800 map and a 200 by 100 watermark, iniX = 400
            ' and stepX = 400, so i from -2 to 2 gives x = -400, 0, 400, 800, 1200; iniY = 350 and
            ' stepY = 300 give y from -550 to 1250 over k from -3 to 3.
            Dim iniX As Integer = (picBaseMap.Size.Width - picWM.Size.Width) \ 2
            Dim iniY As Integer = (picBaseMap.Size.Height - picWM.Size.Height) \ 2
            Dim stepX As Integer = 2 * picWM.Size.Width
            Dim stepY As Integer = 3 * picWM.Size.Height
            Dim i As Integer
            Dim k As Integer
            ' 5 by 7 = 35 positions; any part that falls outside the image is clipped by the
            ' drawing.
            For i = -2 To 2
                For k = -3 To 3
                    DrawWatermark(wm, im, iniX + i * stepX, iniY + k * stepY)
                    grfx.DrawImage(wm, iniX + i * stepX, iniY + k * stepY)
                Next
            Next
            grfx.Dispose()
            wm.Dispose()
            im.Dispose()
        Catch ex As Exception
        End Try

        ManageMenuItems()

    End Sub

    ''' <summary>
    ''' Puts the single stack marker at BaseMap.PointStackPixels when both pixel coordinates are
    ''' positive and the marker is set to show; a stack on pixel row or column 0 gets no marker and
    ''' leaves bStackPositioned as it was.
    ''' </summary>
    Public Sub PlaceStackMarker()

        If BaseMap.PointStackPixels.X > 0 And BaseMap.PointStackPixels.Y > 0 And BaseMap.StackMarker.bShow Then
            BaseMap.bStackPositioned = True
            ' TemporaryMarker takes the stack marker's settings; the Paint handler colours every
            ' marker from it.
            TemporaryMarker = BaseMap.StackMarker
            Dim iSize As Integer = TemporaryMarker.iSize
            If m_Markers.Count > 0 Then
                m_Markers.Clear()
                picBaseMap.Invalidate()
            End If
            ' Centred square: a stack at (300, 200) with iSize 10 gives the rectangle at (295,
            ' 195), 10 by 10; with an odd size, integer division moves it half a pixel up and
            ' left.
            m_Markers.Add(New Rectangle(BaseMap.PointStackPixels.X - iSize \ 2, BaseMap.PointStackPixels.Y - iSize \ 2, iSize, iSize))
            picBaseMap.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' Looks for a world file beside the map, using the usual extension for its image type, and
    ''' from its six lines sets the corner pixels, their map coordinates and dScale. A missing file
    ''' ends quietly; rotation, unequal pixel sizes or an unreadable file give an error and leave
    ''' the map without a scale.
    ''' </summary>
    Private Sub ReadWorldFile()

        Dim sExt As String = System.IO.Path.GetExtension(BaseMap.sFile)
        sExt = sExt.ToLower
        Dim sExtWorldFile As String = String.Empty
        ' Any other extension leaves sExtWorldFile empty, so the name tested is the map's name
        ' with no extension at all.
        Select Case sExt
            Case ".bmp"
                sExtWorldFile = ".bpw"
            Case ".gif"
                sExtWorldFile = ".gfw"
            Case ".jpg", ".jpeg"
                sExtWorldFile = ".jgw"
            Case ".png"
                sExtWorldFile = ".pgw"
            Case ".tif", ".tiff"
                sExtWorldFile = ".tfw"
        End Select

        Dim sFileWorld As String
        ' For C:\maps\site.png this is C:\maps\site.pgw.
        sFileWorld = System.IO.Path.GetDirectoryName(BaseMap.sFile) & "\" & System.IO.Path.GetFileNameWithoutExtension(BaseMap.sFile) & sExtWorldFile
        If Not System.IO.File.Exists(sFileWorld) Then
            Exit Sub
        End If

        ' Il World file è stato trovato

        Dim iFileNo As Integer
        Dim sLine1, sLine2, sLine3, sLine4, sLine5, sLine6 As String
        Try

            ' FreeFile gives an unused file number, which FileOpen, LineInput and FileClose then
            ' share.
            iFileNo = FreeFile()
            FileOpen(iFileNo, sFileWorld, OpenMode.Input)
            ' World file line order: X pixel size, two rotation terms, Y pixel size, then X and Y
            ' of the upper-left pixel. Fewer than six lines throws and is reported in the Catch.
            sLine1 = LineInput(iFileNo)
            sLine2 = LineInput(iFileNo)
            sLine3 = LineInput(iFileNo)
            sLine4 = LineInput(iFileNo)
            sLine5 = LineInput(iFileNo)
            sLine6 = LineInput(iFileNo)
            FileClose(iFileNo)

            ' CSng parses with the en-US culture set at load, so the file must use a period as
            ' decimal separator.
            If CSng(sLine2) <> 0 Or CSng(sLine3) <> 0 Then
                Dim sError As String = "Error reading world file: rotation is not allowed."
                IssueErrorMessage(sError)
                Exit Sub
            End If
            ' Compared exactly: 0.5 and -0.5 pass, since the Y size is normally negative, while
            ' 0.5 and 0.50001 fail.
            If Math.Abs(CSng(sLine1)) <> Math.Abs(CSng(sLine4)) Then
                Dim sError As String = "Error reading world file: pixel size must be the same along X and Y."
                IssueErrorMessage(sError)
                Exit Sub
            End If

            BaseMap.WorldFileInfo.rXPixelSize = CSng(sLine1)
            BaseMap.WorldFileInfo.rYRotation = CSng(sLine2)
            BaseMap.WorldFileInfo.rXRotation = CSng(sLine3)
            BaseMap.WorldFileInfo.rYPixelSize = CSng(sLine4)
            BaseMap.WorldFileInfo.rXUL = CSng(sLine5)
            BaseMap.WorldFileInfo.rYUL = CSng(sLine6)
            BaseMap.bHasWorldFile = True

            ' The initial point is the bottom-left pixel and the final one the top-right, matching
            ' the upward Y used by MouseMove. With upper-left (500000, 4000000), sizes 0.5 and
            ' -0.5 and an image of 2000 by 1000, the initial units are (500000, 3999500), the
            ' final units (501000, 4000000) and dScale is 0.5.
            BaseMap.PointIniPixels.X = 0
            BaseMap.PointIniPixels.Y = picBaseMap.Image.Height
            BaseMap.PointIniUnits.X = BaseMap.WorldFileInfo.rXUL
            BaseMap.PointIniUnits.Y = CInt(BaseMap.WorldFileInfo.rYUL + BaseMap.WorldFileInfo.rYPixelSize * picBaseMap.Image.Height)
            BaseMap.PointFinPixels.X = picBaseMap.Image.Width
            BaseMap.PointFinPixels.Y = 0
            BaseMap.PointFinUnits.X = CInt(BaseMap.WorldFileInfo.rXUL + BaseMap.WorldFileInfo.rXPixelSize * picBaseMap.Image.Width)
            BaseMap.PointFinUnits.Y = BaseMap.WorldFileInfo.rYUL
            ' The absolute X size serves as the scale because the check above made both sizes
            ' equal in magnitude.
            BaseMap.dScale = Math.Abs(BaseMap.WorldFileInfo.rXPixelSize)
            BaseMap.bGeoreferenced = True

            lblScale.Text = "Scale: " & BaseMap.dScale.ToString("f5") & " " & BaseMap.Units.ToString & "/pixel"
            lblScale.Visible = True

        Catch ex As Exception
            ' A short or unreadable world file leaves the reading above before its FileClose.
            FileClose(iFileNo)
            Dim sError As String = "Error reading world file " & sFileWorld
            IssueErrorMessage(sError)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Records where the left button went down for the panning in MouseMove. While the map is
    ''' being scaled or the stack positioned, the click also fills the open form's pixel boxes.
    ''' </summary>
    Private Sub picBaseMap_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Stored for any button, but only left-button moves in MouseMove use it for panning.
        m_PanStartPoint = New Point(e.X, e.Y)

        If BaseMap.bScaling Then
            ' The option buttons of frmSetMapCoordinates tell which point the click gives.
            With frmSetMapCoordinates
                If .optInitialPoint.Checked Then
                    .txtXi_Pix.Text = e.X.ToString
                    .txtYi_Pix.Text = e.Y.ToString
                Else
                    .txtXf_Pix.Text = e.X.ToString
                    .txtYf_Pix.Text = e.Y.ToString
                End If
            End With
        End If

        ' While the stack is being positioned, the click gives frmStackCoordinates both its pixel
        ' position and its map coordinates.
        If BaseMap.bStackPositioning Then
            ' Map units as MouseMove computes them: through Single, then rounded by CInt.
            Dim rX As Single = (e.X - BaseMap.PointIniPixels.X) * BaseMap.dScale + BaseMap.PointIniUnits.X
            Dim rY As Single = (BaseMap.PointIniPixels.Y - e.Y) * BaseMap.dScale + BaseMap.PointIniUnits.Y
            Dim iX As Integer = CInt(rX)
            Dim iY As Integer = CInt(rY)
            With frmStackCoordinates
                .txtXPixels.Text = e.X.ToString
                .txtYPixels.Text = e.Y.ToString
                .txtX.Text = iX.ToString
                .txtY.Text = iY.ToString
            End With
            ' The marker follows the choices still open in frmStackCoordinates, centred on the
            ' click as PlaceStackMarker centres it on the stack.
            If TemporaryMarker.bShow Then
                Dim iSize As Integer = TemporaryMarker.iSize
                ' Clearing first keeps a single marker, replacing any stack marker
                ' PlaceStackMarker placed before.
                m_Markers.Clear()
                m_Markers.Add(New Rectangle(e.X - iSize \ 2, e.Y - iSize \ 2, iSize, iSize))
                picBaseMap.Invalidate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the pointer position in map units once a scale exists. While a thermal or noise map is
    ''' flagged it also shows the horizontal distance from the stack and the value at that point,
    ''' and with the left button held it pans the panel.
    ''' </summary>
    Private Sub picBaseMap_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picBaseMap.MouseMove

        ' Show the position
        If BaseMap.dScale > 0 Then
            Dim iX As Integer
            Dim iY As Integer

            Dim rX As Single
            Dim rY As Single

            ' Pixel Y grows downward and map Y upward, so Y is measured up from the bottom-left
            ' reference. With dScale 2, PointIniPixels (0, 500), PointIniUnits (1000, 2000) and
            ' the pointer at (100, 100): rX = 1200 and rY = 2800.
            rX = (e.X - BaseMap.PointIniPixels.X) * BaseMap.dScale + BaseMap.PointIniUnits.X
            rY = (BaseMap.PointIniPixels.Y - e.Y) * BaseMap.dScale + BaseMap.PointIniUnits.Y

            ' CInt rounds halves to even, so 1200.5 shows as 1200 and 1201.5 as 1202.
            iX = CInt(rX)
            iY = CInt(rY)

            lblPosition.Visible = True
            lblPosition.Text = "X=" & iX.ToString & " Y=" & iY.ToString
        End If

        Dim rPixelX As Single
        Dim rPixelY As Single
        Dim rUnitsX As Single
        Dim rUnitsY As Single
        Dim rDistanceUnits2 As Single
        Dim rDistanceUnits As Single

        Dim oPtStack As System.Drawing.Point

        ' If the map shows thermal radiation, then
        ' when the mouse moves above the map
        ' calculate and show the thermal radiation at that point

        If ThermalImpact.bFly Then
            Dim oRadiation As clsRadiation = Nothing
            ' Only when bFirstFly is True is a calculator built and filled from the shared Options
            ' and ThermalImpact values.
            If bFirstFly Then
                ' LA PRIMA VOLTA, creare un puntatore alla classe clsRadiazione
                ' e passare pure i dati discendenti dal dimensionamento
                ' (è possibile che nel frattempo siano state cambiate le unità)

                oPtStack = New System.Drawing.Point(BaseMap.PointStackUnits.X, BaseMap.PointStackUnits.Y)

                oRadiation = New clsRadiation
                oRadiation.Units = Options.Units
                oRadiation.CalculationMethod = Options.CalculationMethod
                oRadiation.AirMolecularMass = Options.rAirMolecularMass

                oRadiation.AirTemperature = ThermalImpact.rAirTemperature
                oRadiation.ConstantTransmissivity = ThermalImpact.bConstantTransmissivity
                oRadiation.RelativeHumidity = ThermalImpact.rRelativeHumidity
                oRadiation.ExitSpeed = ThermalImpact.rExitSpeed
                oRadiation.StackHeight = ThermalImpact.rStackHeight
                oRadiation.FlowingTemperature = ThermalImpact.rTemperature
                oRadiation.MolecularMass = ThermalImpact.rMolecularMass
                oRadiation.ExplosiveLimit = ThermalImpact.rExplosiveLimit
                oRadiation.FlameLength = ThermalImpact.rFlameLength
                oRadiation.FractionRadiated = ThermalImpact.rFractionRadiated
                oRadiation.HeatReleased = ThermalImpact.rHeatReleased
                oRadiation.StackDiameter = ThermalImpact.rStackDiameter
                oRadiation.Transmissivity = ThermalImpact.rTransmissivity
                oRadiation.WindSpeed = ThermalImpact.rWindSpeed
                oRadiation.WindDirection = ThermalImpact.rWindDirection
                oRadiation.CalculationHeight = ThermalImpact.rCalculationHeight
                oRadiation.StackCoordinates = oPtStack

                ' Called after every input, Units included, has been set.
                oRadiation.ModifyUnits()

                lblValue.Visible = True
            End If

            ' Calcola la radiazione termica e visualizzala
            ' con l'etichetta giusta secondo le unità in uso

            rUnitsX = (e.X - BaseMap.PointIniPixels.X) * BaseMap.dScale + BaseMap.PointIniUnits.X
            ' The same conversion as the position label, kept in Single without rounding for the
            ' calculation.
            rUnitsY = (BaseMap.PointIniPixels.Y - e.Y) * BaseMap.dScale + BaseMap.PointIniUnits.Y

            ' This is the squared distance from the stack in map
            ' units, not in pixels.
            rDistanceUnits2 = (rUnitsX - BaseMap.PointStackUnits.X) * (rUnitsX - BaseMap.PointStackUnits.X) + (rUnitsY - BaseMap.PointStackUnits.Y) * (rUnitsY - BaseMap.PointStackUnits.Y)
            ' Distance in map units: a stack at (1000, 2000) and the pointer at (1030, 2040) give
            ' sqrt(900 + 1600) = 50.
            rDistanceUnits = CSng(Math.Sqrt(CDbl(rDistanceUnits2)))

            Dim rThermalRadiation As Single
            ' Only the point is passed; the stack position went in earlier through
            ' StackCoordinates.
            rThermalRadiation = oRadiation.GetThermalRadiationAtPoint(rUnitsX, rUnitsY)
            If Options.Units = UnitsEnum.USC Then
                ' With US customary units the value is multiplied by the factor the conversion
                ' table holds for ThermalRadiation before it is labelled.
                rThermalRadiation = CSng(rThermalRadiation * UnitsConversionTable(VariableUnitsTable(FlaresVariables.ThermalRadiation.ToString)))
            End If
            Dim sLabel As String
            ' The distance is shown with one decimal and the radiation with three.
            sLabel = "Horizontal distance: " & rDistanceUnits.ToString("f1") & " " & BaseMap.Units.ToString & " - " & _
                     sPrepareLabel("Thermal radiation: ", FlaresVariables.ThermalRadiation.ToString, rThermalRadiation, "f3")
            lblValue.Text = sLabel
        End If


        ' If the map display noise levels, then
        ' when the mouse moves above the map
        ' calculate and show the noise level at that point
        If AcousticImpact.bFly Then

            Dim oNoise As clsNoise = Nothing
            If bFirstFly Then
                ' LA PRIMA VOLTA, crea un puntatore alla classe clsNoise
                ' e passare pure i dati discendenti dal dimensionamento
                ' (è possibile che nel frattempo siano state cambiate le unità)

                oPtStack = New System.Drawing.Point(BaseMap.PointStackUnits.X, BaseMap.PointStackUnits.Y)

                oNoise = New clsNoise
                oNoise.Units = Options.Units
                oNoise.FlowingTemperature = AcousticImpact.rTemperature
                oNoise.FlowRate = AcousticImpact.rFlowRate
                oNoise.MolecularMass = AcousticImpact.rMolecularMass
                oNoise.PressureRatio = AcousticImpact.rPressureRatio
                oNoise.RatioCp = AcousticImpact.rRatioCp
                oNoise.CalculationStep = AcousticImpact.rStep
                oNoise.StackHeight = AcousticImpact.rStackHeight
                oNoise.CalculationHeight = AcousticImpact.rCalculationHeight

                ' Called after the acoustic inputs, Units included, have been set.
                oNoise.ModifyUnits()

                lblValue.Visible = True

            End If

            ' Calcola il livello di rumore e visualizzala
            ' con l'etichetta giusta secondo le unità in uso

            rUnitsX = (e.X - BaseMap.PointIniPixels.X) * BaseMap.dScale + BaseMap.PointIniUnits.X
            rUnitsY = (BaseMap.PointIniPixels.Y - e.Y) * BaseMap.dScale + BaseMap.PointIniUnits.Y

            rDistanceUnits2 = (rUnitsX - BaseMap.PointStackUnits.X) * (rUnitsX - BaseMap.PointStackUnits.X) + _
                               (rUnitsY - BaseMap.PointStackUnits.Y) * (rUnitsY - BaseMap.PointStackUnits.Y)
            rDistanceUnits = CSng(Math.Sqrt(CDbl(rDistanceUnits2)))

            Dim rNoiseLevel As Single
            ' Unlike the thermal case, the stack position and the rNoise30m level are passed on
            ' every call; no extra unit conversion is applied here, and the level is labelled with
            ' one decimal.
            rNoiseLevel = oNoise.GetNoiseLevelAtPoint(AcousticImpact.rNoise30m, BaseMap.PointStackUnits.X, BaseMap.PointStackUnits.Y, rUnitsX, rUnitsY)

            Dim sLabel As String
            sLabel = "Horizontal distance: " & rDistanceUnits.ToString("f1") & " " & BaseMap.Units.ToString & " - " & _
                     sPrepareLabel("Noise level: ", FlaresVariables.Noise.ToString, rNoiseLevel, "f1")
            lblValue.Text = sLabel

        End If

        'If mousedown then we are panning (manually scrolling) the image
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' m_PanStartPoint is the pixel where the left button went down. It is set in
            ' picBaseMap_MouseDown, which the constructor wires to MouseDown.
            Dim difx As Integer = m_PanStartPoint.X - e.X
            Dim dify As Integer = m_PanStartPoint.Y - e.Y

            ' AutoScrollPosition reads back negative and is set with positive values, hence the
            ' subtraction. Scrolled 100 right (read as -100), button down at x 50 and pointer now
            ' at 30: difx = 20 and the new X is 120, so the map moves with the drag.
            panelImage.AutoScrollPosition = New Drawing.Point((difx - panelImage.AutoScrollPosition.X), (dify - panelImage.AutoScrollPosition.Y))
        End If
    End Sub

    ''' <summary>
    ''' Draws each marker over the image on every repaint. Markers are not part of the bitmap, so
    ''' they disappear once m_Markers is cleared and the box repaints, and they do not appear in
    ''' printouts.
    ''' </summary>
    Private Sub picBaseMap_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picBaseMap.Paint

        For Each rect As Rectangle In m_Markers
            ' The alpha channel is dropped, so markers are always opaque, and every marker takes
            ' TemporaryMarker's colour.
            Dim brushColor As Color = Color.FromArgb(TemporaryMarker.cColor.R, TemporaryMarker.cColor.G, TemporaryMarker.cColor.B)
            Dim b As New SolidBrush(brushColor)
            Dim p As New Pen(brushColor)
            'Draw the circle marker:
            Dim g As Graphics = e.Graphics
            g.FillEllipse(b, rect)
            g.DrawEllipse(p, rect)
            ' The brush and pen are disposed for each marker; e.Graphics belongs to the paint
            ' event and is left alone.
            b.Dispose()
            p.Dispose()
        Next
    End Sub


    ''' <summary>
    ''' Removes the marker and anything drawn into the displayed image by reloading the map file,
    ''' then stamps the watermark grid again the same way ShowImageMap does.
    ''' </summary>
    Public Sub ClearMap()

        Try
            If m_Markers.Count > 0 Then
                m_Markers.Clear()
            End If
            ' The old image is disposed before the reload, which releases its file; if the reload
            ' then fails, the box shows no image and the error goes to a message box.
            If picBaseMap.Image IsNot Nothing Then picBaseMap.Image.Dispose()
            picBaseMap.Image = Nothing

            ' An empty BaseMap.sFile makes the Bitmap constructor throw, which lands in the Catch
            ' below.
            Dim bitmap As New System.Drawing.Bitmap(BaseMap.sFile)
            picBaseMap.Image = bitmap
            bitmap = Nothing

        Catch ex As Exception

            Dim sError As String = "Error clearing map." & vbCrLf & ex.Message
            MessageBox.Show(sError, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End Try

        Try

            Dim grfx As Graphics
            Dim iniX As Integer
            Dim iniY As Integer
            Dim stepX As Integer
            Dim stepY As Integer
            Dim im As Bitmap
            Dim wm As Bitmap
            ' The same 35-position watermark grid as in ShowImageMap, computed from the current
            ' sizes.
            wm = New Bitmap(picWM.Image)
            im = New Bitmap(picBaseMap.Image)

            grfx = Graphics.FromImage(picBaseMap.Image)

            iniX = (picBaseMap.Size.Width - picWM.Size.Width) \ 2
            iniY = (picBaseMap.Size.Height - picWM.Size.Height) \ 2
            stepX = 2 * picWM.Size.Width
            stepY = 3 * picWM.Size.Height
            Dim i As Integer
            Dim k As Integer
            For i = -2 To 2
                For k = -3 To 3
                    DrawWatermark(wm, im, iniX + i * stepX, iniY + k * stepY)
                    grfx.DrawImage(wm, iniX + i * stepX, iniY + k * stepY)
                Next
            Next
            grfx.Dispose()
            wm.Dispose()
            im.Dispose()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Under the same FX and bCS check as the command handlers; when bCS is False it only reports
    ''' that the function is unavailable.
    ''' </summary>
    Private Sub SaveMap()

        Dim sReference As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
        oFL.FX = sReference
        If oFL.bCS Then
            Dim pause As Integer
            Dim generator As New Random
            pause = generator.Next(1000, 6000)
            Dim pauseUntil As Date = Now.AddMilliseconds(pause)
            Do
                Application.DoEvents()
            Loop While Now <= pauseUntil
            Me.Close()
        Else
            MsgBox("This function is not available during evaluation.", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub CopyImage()
        MsgBox("This function is not available during evaluation.", MsgBoxStyle.Information)
    End Sub


    ''' <summary>
    ''' Toolbar twin of the sizing menu item, with the same check.
    ''' </summary>
    Private Sub SizingToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SizingToolStripButton.Click
        Dim sReference As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
        oFL.FX = sReference
        If oFL.bCS Then
            Dim pause As Integer
            Dim generator As New Random
            pause = generator.Next(1000, 6000)
            Dim pauseUntil As Date = Now.AddMilliseconds(pause)
            Do
                Application.DoEvents()
            Loop While Now <= pauseUntil
            Me.Close()
        Else
            frmDimensionamento.ShowDialog()
        End If
    End Sub

    Private Sub ExitToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripButton.Click
        Me.Close()
    End Sub

    Private Sub SetCoordinatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetCoordinatesToolStripMenuItem.Click
        ' Modeless, so the map can be clicked while frmSetMapCoordinates is open;
        ' picBaseMap_MouseDown fills its pixel boxes while BaseMap.bScaling is set.
        frmSetMapCoordinates.Show()
    End Sub

    Private Sub StackPositionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StackPositionToolStripMenuItem.Click
        ' Modeless, so clicks on the map can reach frmStackCoordinates while
        ' BaseMap.bStackPositioning is set.
        frmStackCoordinates.Show()
    End Sub

    Private Sub LoadMapToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadMapToolStripButton.Click
        LoadBaseMap()
    End Sub

    Private Sub SetMapCoordinatesToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetMapCoordinatesToolStripButton.Click
        frmSetMapCoordinates.Show()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        CopyImage()
    End Sub

    Private Sub CopyMapToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMapToolStripButton.Click
        CopyImage()
    End Sub

    Private Sub SaveMapToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveMapToolStripButton.Click
        SaveMap()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        SaveMap()
    End Sub

    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        ClearMap()
    End Sub


    Private Sub ClearMapToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearMapToolStripButton.Click
        ClearMap()
    End Sub


    Private Sub StackCoordinatesToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StackCoordinatesToolStripButton.Click
        frmStackCoordinates.Show()
    End Sub

    Private Sub SelectPrinterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectPrinterToolStripMenuItem.Click

        Dim PrintDialog1 As New PrintDialog
        PrintDialog1.ShowDialog()

    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        ShowPreview()
    End Sub

    ''' <summary>
    ''' The preview renders through the same Print_PrintPage handler that a real print job uses.
    ''' </summary>
    Private Sub ShowPreview()

        Dim PrintPreviewDialog1 As New PrintPreviewDialog
        PrintPreviewDialog1.Document = PreparePrintDocument()
        PrintPreviewDialog1.WindowState = FormWindowState.Maximized
        PrintPreviewDialog1.ShowDialog()
        PrintPreviewDialog1 = Nothing

    End Sub

    ''' <summary>
    ''' Draws the current image, watermark included, at the page origin at its own size, so a larger
    ''' image is cut off at the page edge; only one page is produced.
    ''' </summary>
    Private Sub Print_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        e.Graphics.DrawImage(picBaseMap.Image, 0, 0)
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Each document gets the page handler attached; the caller decides whether to preview it or
    ''' print it.
    ''' </summary>
    Private Function PreparePrintDocument() As System.Drawing.Printing.PrintDocument
        Dim doc As New System.Drawing.Printing.PrintDocument
        AddHandler doc.PrintPage, AddressOf Print_PrintPage
        Return doc
    End Function

    ''' <summary>
    ''' Prints through a new PrintDocument, whose settings name the default printer, without showing
    ''' a dialog.
    ''' </summary>
    Private Sub PrintNow()
        Dim prtdoc As New System.Drawing.Printing.PrintDocument
        prtdoc = PreparePrintDocument()
        prtdoc.Print()
        prtdoc = Nothing
    End Sub


    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        PrintNow()
    End Sub


    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        PrintNow()
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        CheckUpdates()
    End Sub


    Private Sub CheckUpdates()

        MessageBox.Show("Function not available in evaluation mode.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub SendFeedbackToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendFeedbackToolStripMenuItem.Click
        SendEmail()
    End Sub

    ''' <summary>
    ''' Builds a mailto URI whose subject carries the product name, version and ProgramInfo.sDate,
    ''' and lets Process.Start pass it to the mail program registered for mailto; if none responds,
    ''' the exception text is shown.
    ''' </summary>
    Private Sub SendEmail()

        Dim sMailTo As String = "mailto:info@vendor.example?subject=Feedback for: "
        sMailTo = sMailTo & Application.ProductName & Space(1) & Application.ProductVersion & Space(1) & "(" & ProgramInfo.sDate & ")"
        sMailTo &= "&body=Please write your feedback in English."

        Try
            System.Diagnostics.Process.Start(sMailTo)
        Catch ex As Exception
            Dim sError As String = "Error opening email program." & vbCrLf
            sError &= ex.Message
            MessageBox.Show(sError, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub VisitWebSiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisitWebSiteToolStripMenuItem.Click
        GoToURL("http://www.vendor.example/portfolio/flares/")
    End Sub

    ''' <summary>
    ''' Menu twin of the thermal toolbar button, with the same FX and bCS check.
    ''' </summary>
    Private Sub ThermalImpactToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThermalImpactToolStripMenuItem1.Click
        Dim sReference As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
        oFL.FX = sReference
        If oFL.bCS Then
            Dim pause As Integer
            Dim generator As New Random
            pause = generator.Next(1000, 6000)
            Dim pauseUntil As Date = Now.AddMilliseconds(pause)
            Do
                Application.DoEvents()
            Loop While Now <= pauseUntil
            Me.Close()
        Else
            frmImpattoTermico.Show()
        End If
    End Sub

    ''' <summary>
    ''' Menu twin of the acoustic toolbar button, with the same check.
    ''' </summary>
    Private Sub AcousticImpactToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcousticImpactToolStripMenuItem1.Click
        Dim sReference As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
        oFL.FX = sReference
        If oFL.bCS Then
            Dim pause As Integer
            Dim generator As New Random
            pause = generator.Next(1000, 6000)
            Dim pauseUntil As Date = Now.AddMilliseconds(pause)
            Do
                Application.DoEvents()
            Loop While Now <= pauseUntil
            Me.Close()
        Else
            frmImpattoAcustico.Show()
        End If
    End Sub


    Private Sub RegisterToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripButton.Click
        DisplayLicenseForm(String.Empty)
    End Sub

    Private Sub CheckForUpdatesToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripButton.Click
        CheckUpdates()
    End Sub

    Private Sub AboutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripButton.Click
        frmAbout.ShowDialog()
    End Sub


    Private Sub FeedbackToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedbackToolStripButton.Click
        SendEmail()
    End Sub

    Private Sub VisitWebSiteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisitWebSiteToolStripButton.Click
        GoToURL("http://www.vendor.example/portfolio/flares/")
    End Sub

    Private Sub ASCIIFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ASCIIFileToolStripMenuItem.Click
        OpenSizingOutput()
    End Sub

    Private Sub SizingASCIIOutputToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SizingASCIIOutputToolStripButton.Click
        OpenSizingOutput()
    End Sub

    ''' <summary>
    ''' Opens the sizing text output only after Sizing.bCalculated is set; the file name is appended
    ''' directly to sTemporaryFilesFolder, which therefore has to end with a separator, as the
    ''' placeholder checked in FixSamplePaths does.
    ''' </summary>
    Private Sub OpenSizingOutput()
        If Sizing.bCalculated Then
            Dim sFile As String
            sFile = Options.sTemporaryFilesFolder & "SizingParameters.txt"
            OpenFile(sFile)
        Else
            MessageBox.Show("Carry out the stack sizing first.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ExportKMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportKMLToolStripMenuItem.Click
        frmExportStack.ShowDialog()
    End Sub

    Private Sub SizingExportKMLStackToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SizingExportKMLStackToolStripButton.Click
        frmExportStack.ShowDialog()
    End Sub


    Private Sub ThermalASCIIFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThermalASCIIFileToolStripMenuItem.Click
        OpenThermalOutput()
    End Sub

    Private Sub RadiationASCIIOutputToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadiationASCIIOutputToolStripButton.Click
        OpenThermalOutput()
    End Sub

    ''' <summary>
    ''' The same pattern for the thermal radiation output, gated on ThermalImpact.bCalculated.
    ''' </summary>
    Private Sub OpenThermalOutput()
        If ThermalImpact.bCalculated Then
            Dim sFile As String
            sFile = Options.sTemporaryFilesFolder & "ThermalRadiation.txt"
            OpenFile(sFile)
        Else
            MessageBox.Show("Calculate the thermal impact first.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ThermalChartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThermalChartToolStripMenuItem.Click
        ShowThermalChart()
    End Sub

    Private Sub RadiationChartToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadiationChartToolStripButton.Click
        ShowThermalChart()
    End Sub

    ''' <summary>
    ''' Sets the thermal chart flag and clears the noise one before the shared frmImpactCharts
    ''' dialog opens, so only one chart type is flagged at a time.
    ''' </summary>
    Private Sub ShowThermalChart()

        If ThermalImpact.bCalculated Then
            bShowThermalRadiationChart = True
            bShowNoiseLevelChart = False
            frmImpactCharts.ShowDialog()
        Else
            MessageBox.Show("Calculate the thermal impact first.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ThermalMapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThermalMapToolStripMenuItem.Click
        ' Flags the thermal map and clears the noise map before frmMapSettings opens modally; the
        ' noise commands below do the reverse.
        bShowThermalRadiationMap = True
        bShowNoiseLevelMap = False
        frmMapSettings.ShowDialog()
    End Sub

    Private Sub RadiationMapToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadiationMapToolStripButton.Click
        bShowThermalRadiationMap = True
        bShowNoiseLevelMap = False
        frmMapSettings.ShowDialog()
    End Sub

    Private Sub AcousticASCIIFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcousticASCIIFileToolStripMenuItem.Click
        OpenNoiseOutput()
    End Sub

    Private Sub NoiseASCIIOutputToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoiseASCIIOutputToolStripButton.Click
        OpenNoiseOutput()
    End Sub

    ''' <summary>
    ''' The same pattern for the noise output, gated on AcousticImpact.bCalculated.
    ''' </summary>
    Private Sub OpenNoiseOutput()
        If AcousticImpact.bCalculated Then
            Dim sFile As String
            sFile = Options.sTemporaryFilesFolder & "Noise.txt"
            OpenFile(sFile)
        Else
            MessageBox.Show("Calculate the acoustic impact first.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


    Private Sub AcousticChartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcousticChartToolStripMenuItem.Click
        ShowNoiseChart()
    End Sub

    Private Sub NoiseChartToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoiseChartToolStripButton.Click
        ShowNoiseChart()
    End Sub

    ''' <summary>
    ''' Mirror of ShowThermalChart, with the noise chart flagged instead.
    ''' </summary>
    Private Sub ShowNoiseChart()

        If AcousticImpact.bCalculated Then
            bShowThermalRadiationChart = False
            bShowNoiseLevelChart = True
            frmImpactCharts.ShowDialog()
        Else
            MessageBox.Show("Calculate the acoustic impact first.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub AcousticMapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcousticMapToolStripMenuItem.Click
        bShowThermalRadiationMap = False
        bShowNoiseLevelMap = True
        frmMapSettings.ShowDialog()
    End Sub

    Private Sub NoiseMapToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoiseMapToolStripButton.Click
        bShowThermalRadiationMap = False
        bShowNoiseLevelMap = True
        frmMapSettings.ShowDialog()
    End Sub

    ''' <summary>
    ''' Enables each toolbar button, then each matching menu item, from the shared state: map
    ''' commands need bLoaded, placing the stack needs bGeoreferenced, clearing needs
    ''' bStackPositioned, and each output needs its own bCalculated flag.
    ''' </summary>
    Public Sub ManageMenuItems()

        LoadMapToolStripButton.Enabled = True
        SetMapCoordinatesToolStripButton.Enabled = BaseMap.bLoaded
        CopyMapToolStripButton.Enabled = BaseMap.bLoaded
        SaveMapToolStripButton.Enabled = BaseMap.bLoaded
        PrintToolStripButton.Enabled = BaseMap.bLoaded
        StackCoordinatesToolStripButton.Enabled = BaseMap.bGeoreferenced
        ClearMapToolStripButton.Enabled = BaseMap.bStackPositioned
        ' Saving is allowed once any calculation is done, or when bEnableSave is set.
        SaveToolStripButton.Enabled = bEnableSave Or Sizing.bCalculated Or ThermalImpact.bCalculated Or _
                                      AcousticImpact.bCalculated Or FlueGas.bCalculated
        SizingASCIIOutputToolStripButton.Enabled = Sizing.bCalculated
        SizingExportKMLStackToolStripButton.Enabled = Sizing.bCalculated
        RadiationASCIIOutputToolStripButton.Enabled = ThermalImpact.bCalculated
        RadiationChartToolStripButton.Enabled = ThermalImpact.bCalculated
        RadiationMapToolStripButton.Enabled = ThermalImpact.bCalculated
        NoiseASCIIOutputToolStripButton.Enabled = AcousticImpact.bCalculated
        NoiseChartToolStripButton.Enabled = AcousticImpact.bCalculated
        NoiseMapToolStripButton.Enabled = AcousticImpact.bCalculated
        FlueGasASCIIOutputToolStripButton.Enabled = FlueGas.bCalculated

        ' Loading a map is always allowed; the rest of this block repeats the toolbar rules for
        ' the matching menu items.
        LoadMapToolStripButton.Enabled = True
        SetCoordinatesToolStripMenuItem.Enabled = BaseMap.bLoaded
        CopyToolStripMenuItem.Enabled = BaseMap.bLoaded
        SaveToolStripMenuItem.Enabled = BaseMap.bLoaded
        PrintToolStripMenuItem.Enabled = BaseMap.bLoaded
        PrintPreviewToolStripMenuItem.Enabled = BaseMap.bLoaded
        StackPositionToolStripMenuItem.Enabled = BaseMap.bGeoreferenced
        ClearToolStripMenuItem.Enabled = BaseMap.bStackPositioned
        mnuSalva.Enabled = bEnableSave Or Sizing.bCalculated Or ThermalImpact.bCalculated Or _
                           AcousticImpact.bCalculated Or FlueGas.bCalculated
        SizingToolStripMenuItem1.Enabled = Sizing.bCalculated
        ThermalImpactToolStripMenuItem.Enabled = ThermalImpact.bCalculated
        AcousticImpactToolStripMenuItem.Enabled = AcousticImpact.bCalculated
        FlueGasToolStripMenuItem1.Enabled = FlueGas.bCalculated
    End Sub

    Private Sub DeleteKeysToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteKeysToolStripButton.Click
        ' lic is created in InitialiseVariables during load, before this button can be clicked.
        lic.DeleteKeys()
    End Sub

    Private Sub FlueGasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlueGasToolStripMenuItem.Click
        ' The flue gas dialog opens modally from either the menu or the toolbar.
        frmFlueGas.ShowDialog()
    End Sub

    Private Sub FlueGasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlueGasToolStripButton.Click
        frmFlueGas.ShowDialog()
    End Sub

    Private Sub FlueGasASCIIOutputToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlueGasASCIIOutputToolStripButton.Click
        OpenFlueGasOutput()
    End Sub

    Private Sub FlueGasToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlueGasToolStripMenuItem1.Click
        OpenFlueGasOutput()
    End Sub

    ''' <summary>
    ''' The same pattern for the flue gas output, gated on FlueGas.bCalculated.
    ''' </summary>
    Private Sub OpenFlueGasOutput()
        If FlueGas.bCalculated Then
            Dim sFile As String
            sFile = Options.sTemporaryFilesFolder & "FlueGasParameters.txt"
            OpenFile(sFile)
        Else
            MessageBox.Show("Calculate the flue gas properties first.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

End Class
