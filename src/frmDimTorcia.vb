' Shows the flare sizing results. On load it writes a plain-text summary of the input and output
' values to a temporary file. It then paints the same values over a copy of the stack drawing held
' in picFlare, and tiles a watermark across the result. All values are read from the shared
' Options, Sizing and FlaresVariables members of modDichiarazioni, so they must be filled in
' before this form opens. The output button reopens the text file by the same path that load wrote
' it to.
Option Strict Off
Option Explicit On
Friend Class frmDimTorcia
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Order matters here. The text file is written first, so the output button has something to
	''' open even if drawing fails. The text rows are drawn before the watermark tiles so that the
	''' tiles are painted over them.
	''' </summary>
	Private Sub frmDimTorcia_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		InitialiseControls()
		
		Dim oFnt As System.Drawing.Font
		Dim oFS As System.Drawing.FontStyle
		Dim oGr As Drawing.Graphics
		Dim WMWidth As Integer
		Dim WMHeight As Integer
		Dim HMargin As Integer
		Dim VMargin As Integer
		Dim oBrush As Drawing.SolidBrush
		Dim oBmp, oFlare As System.Drawing.Bitmap
		' Scala is the fixed x position, in pixels, of the text column. dY is the running y
		' position, which starts 10 pixels from the top.
		Dim Scala As Single = 190
		Dim dY As Single = 10
		Dim sLabel As String = String.Empty
		Dim sValue As String = ""
		Dim lnWM As Integer = 0
		Dim colWM As Integer = 0

        Try
            ' WRITE OUTPUT FILE --------------------------------------------------------------------------------------------------------
            Dim sOutputFile As String = modDichiarazioni.Options.sTemporaryFilesFolder + "SizingParameters.txt"
            WriteSizingParameters(sOutputFile)
            ' --------------------------------------------------------------------------------------------------------------------------

            oFS = Nothing
            ' FontStyle is a value type, so Nothing here is its default of 0, which is Regular.
            oFnt = New System.Drawing.Font("Arial", 12, oFS)


            ' Get the graphic
            oGr = Drawing.Graphics.FromImage(picFlare.Image)
            ' Clear the image
            oGr.Clear(Color.White)
            ' Draw the original image
            oGr.DrawImage(picStackImage.Image, 0, 0)
            oGr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            oBrush = New Drawing.SolidBrush(Color.Black)

            ' INPUT DATA
            sLabel = "INPUT VALUES" : oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY) : dY = dY + 22

            ' Calculation method
            If modDichiarazioni.Options.CalculationMethod = modDichiarazioni.MethodEnum.Simple Then
                sLabel = "Calculation method: Simple"
            Else
                sLabel = "Calculation method: Brzustowski & Sommer"
            End If
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY) : dY = dY + 22

            ' Allowable maximum radiation
            sValue = modDichiarazioni.FlaresVariables.ThermalRadiation.ToString : sLabel = modUtilities.sPrepareLabel("Allowable maximum radiation: ", sValue, modDichiarazioni.Options.rAllowableMaximumRadiation, "f2")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY) : dY = dY + 22

            ' Allowable thermal radiation location
            If modDichiarazioni.Options.bDesignCriteriaVertical Then
                sLabel = "Maximum radiation directly under flame centre"
            ElseIf modDichiarazioni.Options.bDesignCriteriaHorizontal Then
                sValue = modDichiarazioni.FlaresVariables.Distance.ToString : sLabel = modUtilities.sPrepareLabel("Horizontal distance for maximum radiation:", sValue, modDichiarazioni.Options.rAllowableRadiationDistance, "f2")
            End If
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY) : dY = dY + 22

            ' Solar radiation
            If Not modDichiarazioni.Options.bSolarRadiation Then
                sLabel = "Contribution of solar radiation not considered"
            Else
                sValue = modDichiarazioni.FlaresVariables.ThermalRadiation.ToString : sLabel = modUtilities.sPrepareLabel("Considered solar radiation contribution: ", sValue, modDichiarazioni.Options.rMaximumSolarRadiation, "f3")
            End If
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY) : dY = dY + 22

            ' Wind speed
            sValue = modDichiarazioni.FlaresVariables.Speed.ToString : sLabel = modUtilities.sPrepareLabel("Design wind speed:", sValue, modDichiarazioni.Sizing.rDesignWindSpeed, "f2")
            ' From here on, dY is advanced before each DrawString instead of after it, so optional
            ' rows can be skipped without leaving a blank gap.
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)
            ' Air temperature is drawn only for Brzustowski & Sommer, which pushes every later row
            ' down by 22 pixels.
            If modDichiarazioni.Options.CalculationMethod = modDichiarazioni.MethodEnum.BrzustowskiSommer Then
                ' Air temperature
                dY = dY + 22 : sValue = modDichiarazioni.FlaresVariables.Temperature.ToString : sLabel = modUtilities.sPrepareLabel("Air temperature:", sValue, modDichiarazioni.Sizing.rAirTemperature, "f1")
                oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)
            End If

            ' Flow rate
            dY = dY + 22 : sValue = modDichiarazioni.FlaresVariables.MassFlowRate.ToString : sLabel = modUtilities.sPrepareLabel("Mass flow rate:", sValue, modDichiarazioni.Sizing.rFlowRate, "f1")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)
            ' Pressurized gas temperature
            dY = dY + 22 : sValue = modDichiarazioni.FlaresVariables.Temperature.ToString : sLabel = modUtilities.sPrepareLabel("Flowing temperature:", sValue, modDichiarazioni.Sizing.rTemperature, "f1")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)
            ' Pressure within the flare tip
            dY = dY + 22 : sValue = modDichiarazioni.FlaresVariables.Pressure.ToString : sLabel = modUtilities.sPrepareLabel("Pressure within flare tip:", sValue, modDichiarazioni.Sizing.rPressureTip, "f1")
            ' The advance after drawing resumes here. The rows up to the Transmissivity line each
            ' advance after they are drawn.
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY) : dY = dY + 22
            ' Mach number
            sLabel = "Mach number: " & modDichiarazioni.Sizing.rMachNumber.ToString("f3")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY) : dY = dY + 22
            ' Molecular mass
            sLabel = "Relative molecular mass: " & modDichiarazioni.Sizing.rMolecularMass.ToString("f1")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY) : dY = dY + 22
            ' Compressibility factor
            sLabel = "Compressibility factor: " & modDichiarazioni.Sizing.rCompressibilityFactor.ToString("f3")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY) : dY = dY + 22

            ' Heat of combustion
            sValue = modDichiarazioni.FlaresVariables.HeatOfCombustion.ToString : sLabel = modUtilities.sPrepareLabel("Heat of combustion:", sValue, modDichiarazioni.Sizing.rHeatCombustion, "f1")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY) : dY = dY + 22

            ' Ratio between sp. heats
            sLabel = "Ratio between specific heats: " & modDichiarazioni.Sizing.rRatioCp.ToString("f3")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)
            ' The explosive limit row, like air temperature, appears only for Brzustowski &
            ' Sommer.
            If modDichiarazioni.Options.CalculationMethod = modDichiarazioni.MethodEnum.BrzustowskiSommer Then
                ' Lower explosive limit concentration
                dY = dY + 22 : sLabel = "Lower explosive limit concentration: " & _
                                                modDichiarazioni.Sizing.rExplosiveLimit.ToString("f3")
                oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)
            End If

            ' Transmissivity
            dY = dY + 22 : sLabel = "Transmissivity: " & modDichiarazioni.Sizing.rTransmissivity.ToString("f3")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)
            ' When the fraction radiated is derived from the gas and burner diameter, three extra
            ' rows are drawn before the fraction itself.
            If modDichiarazioni.Sizing.bFractionFromGasAndDiameter Then
                ' Report used hot gas and burner diameter if used
                dY = dY + 22 : sLabel = "Fraction radiated determined from gas and burner diameter" : oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)
                dY = dY + 22 : sLabel = "Flared gas: " & modDichiarazioni.Sizing.sFlaredGas : oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)
                dY = dY + 22 : sLabel = modUtilities.sPrepareLabel("Burner diameter:", modDichiarazioni.FlaresVariables.Diameter.ToString, modDichiarazioni.Sizing.rBurnerDiameter, "f3") : oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)
            End If

            dY = dY + 22 : sLabel = "Fraction radiated: " & modDichiarazioni.Sizing.rFractionRadiated.ToString("f3")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)

            ' Output data
            dY = dY + 66 : sLabel = "OUTPUT VALUES" : oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)

            ' Exit speed
            dY = dY + 22 : sValue = modDichiarazioni.FlaresVariables.Speed.ToString : sLabel = modUtilities.sPrepareLabel("Exit speed:", sValue, modDichiarazioni.Sizing.rExitSpeed, "f2")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)
            ' Calculated flame length
            dY = dY + 22 : sValue = modDichiarazioni.FlaresVariables.Length.ToString : sLabel = modUtilities.sPrepareLabel("Flame length:", sValue, modDichiarazioni.Sizing.rFlameLength, "f1")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)

            ' Inside diameter of stack
            dY = dY + 22 : sValue = modDichiarazioni.FlaresVariables.Diameter.ToString : sLabel = modUtilities.sPrepareLabel("Stack inside diameter:", sValue, modDichiarazioni.Sizing.rDiameter, "f3")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)

            ' Flare stack height
            dY = dY + 22 : sValue = modDichiarazioni.FlaresVariables.Height.ToString : sLabel = modUtilities.sPrepareLabel("Stack height:", sValue, modDichiarazioni.Sizing.rHeight, "f1")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)

            ' Maximum heat liberated during combustion
            dY = dY + 22 : sValue = modDichiarazioni.FlaresVariables.Power.ToString : sLabel = modUtilities.sPrepareLabel("Heat liberated:", sValue, modDichiarazioni.Sizing.rHeatReleased, "f1")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)

            ' Horizontal distance to flame centre
            dY = dY + 22 : sValue = modDichiarazioni.FlaresVariables.Distance.ToString : sLabel = modUtilities.sPrepareLabel("Horizontal distance to flame centre:", sValue, modDichiarazioni.Sizing.rHorizontalDistanceToFlameCentre, "f1")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)

            ' Vertical distance to flame centre
            dY = dY + 22 : sValue = modDichiarazioni.FlaresVariables.Distance.ToString : sLabel = modUtilities.sPrepareLabel("Vertical distance to flame centre:", sValue, modDichiarazioni.Sizing.rVerticalDistanceToFlameCentre, "f1")
            oGr.DrawString(sLabel, oFnt, oBrush, Scala, dY)

            oBrush = Nothing

            ' Watermark picture
            oBmp = New Bitmap(picWM.Image)
            ' Flare image
            oFlare = New Bitmap(picFlare.Image)

            ' These margins centre one watermark on the flare image. For example, an 800x600
            ' picFlare with a 200x100 picWM gives HMargin=300 and VMargin=250.
            HMargin = (picFlare.Size.Width - picWM.Size.Width) \ 2
            VMargin = (picFlare.Size.Height - picWM.Size.Height) \ 2

            ' Tiles are spaced two watermark widths apart across and three watermark heights apart
            ' down.
            WMWidth = 2 * picWM.Size.Width
            WMHeight = 3 * picWM.Size.Height

            ' This gives 5 x 7 = 35 tiles. lnWM shifts the x position and colWM shifts the y
            ' position. With the sizes above, x takes the values -500, -100, 300, 700 and 1100,
            ' and y runs from -650 to 1150 in steps of 300. Tiles that fall off the image are
            ' clipped.
            For lnWM = -2 To 2
                For colWM = -3 To 3
                    ' Create WM
                    modWM.DrawWatermark(oBmp, oFlare, HMargin + lnWM * WMWidth, VMargin + colWM * WMHeight)
                    ' Draw the original image
                    oGr.DrawImage(oBmp, HMargin + lnWM * WMWidth, VMargin + colWM * WMHeight)
                Next
            Next
            ' ----------------------------------------------------------------------------------------------
            oGr = Nothing

        Catch ex As Exception
            ' Any drawing error ends the rendering at that point, so the image may be left with
            ' some text and no watermark.
            Dim sError As String = "Error creating output." & vbCrLf & ex.Message
            MessageBox.Show(sError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

	End Sub
	''' <summary>
	''' A single ToolTip instance serves all five buttons.
	''' </summary>
	Private Sub InitialiseControls()
		Dim oTT As New ToolTip
		oTT.SetToolTip(Me.btnCopia, "Copy image")
		oTT.SetToolTip(Me.btnSave, "Save image")
		oTT.SetToolTip(Me.btnOutput, "View ASCII output")
		oTT.SetToolTip(Me.btnStampa, "Print image")
		oTT.SetToolTip(Me.btnChiudi, "Close the form")

		oTT.Active = True
	End Sub
	''' <summary>
	''' Closing here raises FormClosed, which also closes frmDimensionamento.
	''' </summary>
	Private Sub btnChiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnChiudi.Click
		Me.Close()
	End Sub
	''' <summary>
	''' Copying only shows the evaluation notice and does nothing else.
	''' </summary>
	Private Sub CopyImage()
		MsgBox("This function is not available during evaluation.", MsgBoxStyle.Information)
		Exit Sub
	End Sub
	Private Sub btnCopia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCopia.Click
		CopyImage()
	End Sub
	''' <summary>
	''' Printing only shows the evaluation notice. PreparePrintDocument is not called from here.
	''' </summary>
	Private Sub btnStampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnStampa.Click
		MsgBox("This function is not available during evaluation.", MsgBoxStyle.Information)
		Exit Sub
	End Sub
	''' <summary>
	''' Returns a document whose PrintPage is handled by Print_PrintPage. The caller is responsible
	''' for showing or printing it.
	''' </summary>
	Private Function PreparePrintDocument() As Drawing.Printing.PrintDocument
		Dim PrnDoc As New System.Drawing.Printing.PrintDocument
		AddHandler PrnDoc.PrintPage, AddressOf Print_PrintPage
		Return PrnDoc
	End Function
	''' <summary>
	''' Draws picFlare's image at the page graphics origin and reports a single page.
	''' </summary>
	Private Sub Print_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
		Try
			e.Graphics.DrawImage(Me.picFlare.Image, 0, 0)
			e.HasMorePages = False

		Catch ex As Exception
			Dim sError As String = "Error printing image (level 1)." & vbCrLf & ex.Message
			IssueErrorMessage(sError)
		End Try
	End Sub
	''' <summary>
	''' Saving only shows the evaluation notice. SaveMap is not called from here.
	''' </summary>
	Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
		MsgBox("This function is not available during evaluation.", MsgBoxStyle.Information)
		Exit Sub
	End Sub
	''' <summary>
	''' Saves picFlare's image in a format chosen by the file extension, but only after a check on
	''' the running executable.
	''' </summary>
	Private Sub SaveMap()
        ' The full path of the running executable is built from its folder and assembly name and
        ' then assigned to oFL.FX.
        Dim sPath As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
        oFL.FX = sPath
        ' When bCS returns True, the form waits a random delay and then closes without showing the
        ' save dialog. Random.Next(1000, 6000) gives a value from 1000 to 5999 milliseconds.
        If oFL.bCS() Then
            Dim iMS As Integer
            Dim r As New Random()
            iMS = r.Next(1000, 6000)
            Dim DI As DateTime = Now.AddMilliseconds(iMS)
            ' This loop waits on the clock. DoEvents keeps the window responsive until Now passes
            ' the target time.
            Do
                Application.DoEvents()
            Loop Until DateTime.Compare(Now, DI) > 0
            Me.Close()
            Return
        End If

		Dim sFile As String = String.Empty
		Dim oSFD As New SaveFileDialog
		' The dialog offers four types. The Select below also accepts .jpeg, .tif and .tiff when
		' the user types those extensions.
		oSFD.Filter = "Portable Network Graphics|*.png"
		oSFD.Filter &= "|JPG Files|*.jpg"
		oSFD.Filter &= "|Windows Bitmap|*.bmp"
		oSFD.Filter &= "|Compuserve GIF|*.gif"
		If (oSFD.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
			sFile = oSFD.FileName
		End If
		oSFD = Nothing

		' A cancelled dialog leaves sFile empty, so nothing is written.
		If sFile = String.Empty Then Exit Sub ' Annullato

		Try
			Dim img As System.Drawing.Image
			Dim sExt As String
			img = Me.picFlare.Image
			' The extension is everything from the last dot and is lower-cased, so "map.v1.PNG"
			' gives ".png". A name without a dot makes Substring throw, and the Catch reports it.
			sExt = sFile.Substring(sFile.LastIndexOf("."))
			sExt = sExt.ToLower
			Select Case sExt
				Case ".bmp"
					img.Save(sFile, System.Drawing.Imaging.ImageFormat.Bmp)
				Case ".gif"
					img.Save(sFile, System.Drawing.Imaging.ImageFormat.Gif)
				Case ".jpg", ".jpeg"
					img.Save(sFile, System.Drawing.Imaging.ImageFormat.Jpeg)
				Case ".png"
					img.Save(sFile, System.Drawing.Imaging.ImageFormat.Png)
				Case ".tif", ".tiff"
					img.Save(sFile, System.Drawing.Imaging.ImageFormat.Tiff)
				Case Else
					MessageBox.Show("Unknown file extension '" & sExt & "'", "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

			End Select
		Catch ex As Exception
			' Save failures, including one for a name without an extension, are shown with the
			' shared caption sMsgCaption.
			MessageBox.Show("Error saving map file '" & sFile & "'" & vbCrLf & ex.Message, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub
	''' <summary>
	''' Writes the same rows in the same order and with the same conditions as the drawing in the
	''' load handler. If a row is changed in one place, it must be changed in both to keep the image
	''' and the text file consistent.
	''' </summary>
	Friend Sub WriteSizingParameters(ByVal sOutputFile As String)

		Try
			Dim dNow As DateTime = Now
            ' The year and the timestamp come from two separate reads of Now, so in theory they
            ' can differ across a year boundary.
            Dim sYear As String = Year(Now).ToString
			Dim sLabel As String = String.Empty
			' FreeFile reserves an unused file number. Output mode creates the file or overwrites
			' an existing one, so each load replaces the previous summary.
			Dim iFile As Integer = FreeFile()
			FileOpen(iFile, sOutputFile, OpenMode.Output)
			'--------------------------------------------------------
			PrintLine(iFile, "----------------------------------------------------")
			' The header banner carries the current year. The following line records the creation
			' time from dNow.
			PrintLine(iFile, "Flares is copyright Zalronia srl (" & sYear & ")")
			PrintLine(iFile, "             http://www.zalronia.com")
			PrintLine(iFile, "----------------------------------------------------")
			PrintLine(iFile, String.Empty)
			PrintLine(iFile, "File created on " & dNow.ToString)
			PrintLine(iFile, String.Empty)
			'--------------------------------------------------------
			PrintLine(iFile, "-----------------------")
			PrintLine(iFile, "SUMMARY OF INPUT VALUES")
			PrintLine(iFile, "-----------------------")
			If Options.CalculationMethod = modDichiarazioni.MethodEnum.Simple Then
				sLabel = "Calculation method: Simple"
			Else
				sLabel = "Calculation method: Brzustowski & Sommer"
			End If
			PrintLine(iFile, sLabel)
			sLabel = sPrepareLabel("Allowable maximum radiation: ", modDichiarazioni.FlaresVariables.ThermalRadiation.ToString, Options.rAllowableMaximumRadiation, "f2")
			PrintLine(iFile, sLabel)
			' -------------------------------------------------------------------------------------------------------------------------------------------------------------------
			If Options.bDesignCriteriaVertical Then
				sLabel = "Maximum radiation directly under flame centre"
			ElseIf Options.bDesignCriteriaHorizontal Then
				sLabel = sPrepareLabel("Horizontal distance for maximum radiation:", modDichiarazioni.FlaresVariables.Distance.ToString, Options.rAllowableRadiationDistance, "f2")
			End If
			PrintLine(iFile, sLabel)

			sLabel = sPrepareLabel("Design wind speed:", modDichiarazioni.FlaresVariables.Speed.ToString, Sizing.rDesignWindSpeed, "f2")
			PrintLine(iFile, sLabel)
			' Air temperature is written only for Brzustowski & Sommer, matching the drawn report.
			If modDichiarazioni.Options.CalculationMethod = modDichiarazioni.MethodEnum.BrzustowskiSommer Then
				sLabel = sPrepareLabel("Air temperature:", modDichiarazioni.FlaresVariables.Temperature.ToString, Sizing.rAirTemperature, "f1")
				PrintLine(iFile, sLabel)
			End If
			sLabel = sPrepareLabel("Mass flow rate:", modDichiarazioni.FlaresVariables.MassFlowRate.ToString, Sizing.rFlowRate, "f1")
			PrintLine(iFile, sLabel)
			sLabel = sPrepareLabel("Flowing temperature:", modDichiarazioni.FlaresVariables.Temperature.ToString, Sizing.rTemperature, "f1")
			PrintLine(iFile, sLabel)
			sLabel = sPrepareLabel("Pressure within flare tip:", modDichiarazioni.FlaresVariables.Pressure.ToString, Sizing.rPressureTip, "f1")
			PrintLine(iFile, sLabel)
			sLabel = "Mach number: " & modDichiarazioni.Sizing.rMachNumber.ToString("f3")
			PrintLine(iFile, sLabel)
			sLabel = "Relative molecular mass: " & modDichiarazioni.Sizing.rMolecularMass.ToString("f1")
			PrintLine(iFile, sLabel)
			' Compressibility factor
			sLabel = "Compressibility factor: " & modDichiarazioni.Sizing.rCompressibilityFactor.ToString("f3")
			PrintLine(iFile, sLabel)
			sLabel = sPrepareLabel("Heat of combustion:", modDichiarazioni.FlaresVariables.HeatOfCombustion.ToString, Sizing.rHeatCombustion, "f1")
			PrintLine(iFile, sLabel)
			'' Altre variabili
			sLabel = "Ratio between specific heats: " & modDichiarazioni.Sizing.rRatioCp.ToString("f3")
			PrintLine(iFile, sLabel)
			If modDichiarazioni.Options.CalculationMethod = modDichiarazioni.MethodEnum.BrzustowskiSommer Then
				sLabel = "Lower explosive limit concentration: " & modDichiarazioni.Sizing.rExplosiveLimit.ToString("f3")
				PrintLine(iFile, sLabel)
			End If
			' Transmissivity
			sLabel = "Transmissivity: " & modDichiarazioni.Sizing.rTransmissivity.ToString("f3")
			PrintLine(iFile, sLabel)
			' The same three optional rows as in the image are written when the fraction radiated
			' is derived from the gas and burner diameter.
			If modDichiarazioni.Sizing.bFractionFromGasAndDiameter Then
				sLabel = "Fraction radiated determined from gas and burner diameter" : PrintLine(iFile, sLabel)
				sLabel = "Flared gas: " & modDichiarazioni.Sizing.sFlaredGas : PrintLine(iFile, sLabel)
				sLabel = sPrepareLabel("Burner diameter:", modDichiarazioni.FlaresVariables.Diameter.ToString, Sizing.rBurnerDiameter, "f3") : PrintLine(iFile, sLabel)
			End If
			sLabel = "Fraction radiated: " & modDichiarazioni.Sizing.rFractionRadiated.ToString("f3")
			PrintLine(iFile, sLabel)
			' ___________________________________________________________________________________________________________________________________
			PrintLine(iFile, String.Empty)
			PrintLine(iFile, "-------------")
			PrintLine(iFile, "OUTPUT VALUES")
			PrintLine(iFile, "-------------")

			sLabel = sPrepareLabel("Exit speed:", modDichiarazioni.FlaresVariables.Speed.ToString, Sizing.rExitSpeed, "f2")
			PrintLine(iFile, sLabel)
			sLabel = sPrepareLabel("Flame length:", modDichiarazioni.FlaresVariables.Length.ToString, Sizing.rFlameLength, "f1")
			PrintLine(iFile, sLabel)
			sLabel = sPrepareLabel("Stack inside diameter:", modDichiarazioni.FlaresVariables.Diameter.ToString, Sizing.rDiameter, "f3")
			PrintLine(iFile, sLabel)
			sLabel = sPrepareLabel("Stack height:", modDichiarazioni.FlaresVariables.Height.ToString, Sizing.rHeight, "f1")
			PrintLine(iFile, sLabel)
			sLabel = sPrepareLabel("Heat liberated:", modDichiarazioni.FlaresVariables.Power.ToString, Sizing.rHeatReleased, "f1")
			PrintLine(iFile, sLabel)
			sLabel = sPrepareLabel("Horizontal distance to flame centre:", modDichiarazioni.FlaresVariables.Distance.ToString, Sizing.rHorizontalDistanceToFlameCentre, "f1")
			PrintLine(iFile, sLabel)
			sLabel = sPrepareLabel("Vertical distance to flame centre:", modDichiarazioni.FlaresVariables.Distance.ToString, Sizing.rVerticalDistanceToFlameCentre, "f1")
			PrintLine(iFile, sLabel)

			PrintLine(iFile, String.Empty)
			' Closing releases the file number, so the output button can open the finished file.
			FileClose(iFile)


		Catch ex As Exception
			' Errors are only reported. The load handler then carries on drawing the image even
			' when the file was not written.
			Dim sError As String = "Unable to write output file." & vbCrLf & ex.Message
			MessageBox.Show(sError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub
	''' <summary>
	''' Closing this form always closes frmDimensionamento as well, whichever way the form is
	''' closed.
	''' </summary>
	Private Sub frmDimTorcia_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		frmDimensionamento.Close()
	End Sub

	''' <summary>
	''' Opens the summary file that the load handler wrote. The path is built the same way, so the
	''' two expressions must stay in step.
	''' </summary>
	Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
		' Read output parameters file
		Dim sSizingRes As String = modDichiarazioni.Options.sTemporaryFilesFolder + "SizingParameters.txt"
		OpenFile(sSizingRes)
	End Sub
End Class
