' Saves the program's settings to an XML document and loads them back into the same module-level
' structures. CreateXmlFile builds the document in memory under a root element named Flares,
' calling one writer per section in a fixed order. bLoadConfiguration reads the file named by
' sConfigurationFile, looks up each section under the root by element name, and reads every value
' through GetChildValue, which returns a per-field default when an element is missing or cannot be
' converted. Each element name in a writer must therefore match the name the loader asks for. The
' level counts and the substance lists decide how many repeated elements are written and read. The
' layout comes from explicit whitespace nodes that AddXmlNewLine inserts, not from automatic
' indentation.
Imports System.Xml

Module modConfiguration

    ''' <summary>
    ''' Builds the complete settings document and returns it without writing anything to disk. Each
    ''' section writer shows a message box and returns Nothing when it fails. The return values are
    ''' ignored here, so a failed section keeps whatever it had already appended, and the following
    ''' sections are still written.
    ''' </summary>
    Public Function CreateXmlFile() As Xml.XmlDocument
        Dim xmlFlares As XmlElement
        Dim xml_document As Xml.XmlDocument

        ' The time is captured once, so the Date attribute carries a single timestamp. ToString
        ' formats it with the current culture. The loader never reads this attribute back.
        Dim DateValue As Date = Date.Now

        ' Make the document.
        xml_document = New Xml.XmlDocument
        ' With PreserveWhitespace on, saving keeps the whitespace nodes added by AddXmlNewLine as
        ' the layout. If it were off, XmlDocument would indent the output by itself.
        xml_document.PreserveWhitespace = True

        ' Make the XML declaration.
        AddXmlDeclaration(xml_document, "1.0", Nothing, Nothing)
        ' These three calls leave blank lines between the declaration and the root element.
        ' Whitespace nodes are allowed at document level. Indent 0 adds only the CRLF.
        AddXmlNewLine(xml_document, xml_document, 0)
        AddXmlNewLine(xml_document, xml_document, 0)
        AddXmlNewLine(xml_document, xml_document, 0)

        ' The root element is appended straight to the document. Every section becomes a direct
        ' child of it, because the loader finds each one through DocumentElement by name.
        xmlFlares = AddXmlElement(xml_document, xml_document, "Flares")
        ' Stored as an attribute rather than a child element, so it does not collide with any
        ' section name.
        AddXmlAttribute(xml_document, xmlFlares, "Date", DateValue.ToString())

        '***************************************************************************
        'options
        MakeOptionsItem(xml_document, xmlFlares)
        '***************************************************************************
        'basemap
        MakeBaseMapItem(xml_document, xmlFlares)
        '***************************************************************************
        'sizing
        MakeSizingItem(xml_document, xmlFlares)
        '***************************************************************************
        'thermal impact
        MakeThermalImpactItem(xml_document, xmlFlares)
        '***************************************************************************
        'acoustic impact
        MakeAcousticImpactItem(xml_document, xmlFlares)
        '***************************************************************************
        'radiation levels
        MakeRadiationLevelsItem(xml_document, xmlFlares)
        ' Each level is written as a sibling of RadiationLevels directly under Flares, named
        ' RadiationLevel_1 through RadiationLevel_N. The loader looks them up from the root in the
        ' same way. A count of 0 runs no iterations. The count must not exceed the length of
        ' RadiationLevels, because each item reads index i - 1.
        For i As Integer = 1 To iRadiationLevels
            'radiation level n.i
            MakeSingleRadiationLevelItem(xml_document, xmlFlares, i)
        Next i
        '***************************************************************************
        'noise levels
        MakeNoiseLevelsItem(xml_document, xmlFlares)
        ' Noise levels follow the same rule as radiation levels: NoiseLevel_1 through NoiseLevel_N
        ' go directly under Flares, and iNoiseLevels must match the length of NoiseLevels.
        For i As Integer = 1 To iNoiseLevels
            'noise level n.i
            MakeSingleNoiseLevelItem(xml_document, xmlFlares, i)
        Next i
        '***************************************************************************
        'kml export for radiation
        MakeKMLExportRadiationItem(xml_document, xmlFlares)
        '***************************************************************************
        'kml export for noise
        MakeKMLExportNoiseItem(xml_document, xmlFlares)
        '***************************************************************************
        'kml export for stack
        MakeStackKMLItem(xml_document, xmlFlares)
        '***************************************************************************
        'stream
        MakeStreamItem(xml_document, xmlFlares)
        '***************************************************************************
        'stream composition
        MakeStreamCompositionItem(xml_document, xmlFlares)
        '***************************************************************************
        'air composition
        MakeAirCompositionItem(xml_document, xmlFlares)
        '***************************************************************************
        'effective stack parameters
        MakeEffectiveStackParametersItem(xml_document, xmlFlares)
        '***************************************************************************

        AddXmlNewLine(xml_document, xmlFlares, 0)

        ' Return the result.
        Return xml_document
    End Function

    'options
    Private Function MakeOptionsItem( _
        ByVal xml_document As Xml.XmlDocument,
        ByVal parent_node As Xml.XmlNode) As XmlElement

        ' All section writers share this shape. A line break with indent 4 goes before the
        ' section's opening tag. Each value gets a line break with indent 8 followed by its
        ' element. A final line break with indent 4 goes inside the section, so the closing tag
        ' lines up under the opening one.
        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            ' The name Options is what bLoadConfiguration passes to DocumentElement. Renaming it
            ' on one side only makes the whole section load with defaults.
            Dim xmlOptions As XmlElement = AddXmlElement(xml_document, parent_node, "Options")

            AddXmlNewLine(xml_document, xmlOptions, 8)
            Dim xmlOption As XmlElement = AddXmlElement(xml_document, xmlOptions, "DesignCriteriaHorizontal")
            ' The Boolean is turned into text by implicit conversion, which yields "True" or
            ' "False" in any culture. GetChildValue's "boo" case accepts only the exact text
            ' "True", so the value survives the round trip.
            xmlOption.InnerText = Options.bDesignCriteriaHorizontal

            AddXmlNewLine(xml_document, xmlOptions, 8)
            xmlOption = AddXmlElement(xml_document, xmlOptions, "DesignCriteriaVertical")
            xmlOption.InnerText = Options.bDesignCriteriaVertical

            AddXmlNewLine(xml_document, xmlOptions, 8)
            xmlOption = AddXmlElement(xml_document, xmlOptions, "AirMolecularMass")
            ' Doubles become text in the current culture's number format, and the loader parses
            ' them with CDbl in the current culture. The saved text and the parsed value match
            ' when saving and loading use the same culture settings.
            xmlOption.InnerText = Options.rAirMolecularMass

            AddXmlNewLine(xml_document, xmlOptions, 8)
            xmlOption = AddXmlElement(xml_document, xmlOptions, "AllowableMaximumRadiation")
            xmlOption.InnerText = Options.rAllowableMaximumRadiation

            AddXmlNewLine(xml_document, xmlOptions, 8)
            xmlOption = AddXmlElement(xml_document, xmlOptions, "AllowableRadiationDistance")
            xmlOption.InnerText = Options.rAllowableRadiationDistance

            AddXmlNewLine(xml_document, xmlOptions, 8)
            xmlOption = AddXmlElement(xml_document, xmlOptions, "TemporaryFilesFolder")
            ' A folder saved without a trailing backslash gets one added when it is loaded.
            xmlOption.InnerText = Options.sTemporaryFilesFolder

            AddXmlNewLine(xml_document, xmlOptions, 8)
            xmlOption = AddXmlElement(xml_document, xmlOptions, "Units")
            ' The loader reads this value with the "int" conversion, so the stored text has to be
            ' numeric. If Units is an enumeration, the implicit conversion to String writes its
            ' underlying number.
            xmlOption.InnerText = Options.Units

            AddXmlNewLine(xml_document, xmlOptions, 8)
            xmlOption = AddXmlElement(xml_document, xmlOptions, "CalculationMethod")
            xmlOption.InnerText = Options.CalculationMethod

            AddXmlNewLine(xml_document, xmlOptions, 8)
            xmlOption = AddXmlElement(xml_document, xmlOptions, "SolarRadiation")
            ' SolarRadiation is always written. The elements below it are optional and depend on
            ' its value.
            xmlOption.InnerText = Options.bSolarRadiation

            ' The solar block exists only when solar radiation is enabled. When it is off,
            ' MaximumSolarRadiation and the location values are absent from the file. The loader
            ' then assigns Nothing to them, which becomes 0 for numeric fields.
            If Options.bSolarRadiation Then
                AddXmlNewLine(xml_document, xmlOptions, 8)
                xmlOption = AddXmlElement(xml_document, xmlOptions, "MaximumSolarRadiation")
                xmlOption.InnerText = Options.rMaximumSolarRadiation

                ' A longitude of exactly 0 leaves out longitude, latitude, time zone, cloud cover
                ' and the output-file flag all together. Example: with longitude 0 and latitude
                ' 45, neither element is saved, so after loading both are 0 and WriteOutputFile is
                ' False.
                If Options.rLongitude <> 0 Then

                    AddXmlNewLine(xml_document, xmlOptions, 8)
                    xmlOption = AddXmlElement(xml_document, xmlOptions, "Longitude")
                    xmlOption.InnerText = Options.rLongitude

                    AddXmlNewLine(xml_document, xmlOptions, 8)
                    xmlOption = AddXmlElement(xml_document, xmlOptions, "Latitude")
                    xmlOption.InnerText = Options.rLatitude

                    AddXmlNewLine(xml_document, xmlOptions, 8)
                    xmlOption = AddXmlElement(xml_document, xmlOptions, "TimeZone")
                    xmlOption.InnerText = Options.rTimeZone

                    AddXmlNewLine(xml_document, xmlOptions, 8)
                    xmlOption = AddXmlElement(xml_document, xmlOptions, "CloudCover")
                    xmlOption.InnerText = Options.iCloudCover

                    AddXmlNewLine(xml_document, xmlOptions, 8)
                    xmlOption = AddXmlElement(xml_document, xmlOptions, "WriteOutputFile")
                    xmlOption.InnerText = Options.bWriteOutputFile

                End If
            End If

            ' The indent-4 break closes the Options block.
            AddXmlNewLine(xml_document, xmlOptions, 4)

            ' The returned element lets a caller add more children, but CreateXmlFile discards it.
            Return xmlOptions
        Catch ex As Exception
            ' The Area line names the section that failed, so the message can be told apart from
            ' the other writers' messages. sConfigurationFile is used only in the text; this
            ' method writes no file.
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                vbCrLf & "Area: Options" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returning Nothing is the only failure signal. Elements appended before the exception
            ' stay in the document.
            Return Nothing
        End Try
    End Function
    'basemap
    Private Function MakeBaseMapItem( _
           ByVal xml_document As Xml.XmlDocument, _
           ByVal parent_node As Xml.XmlNode) As XmlElement

        Try
            AddXmlNewLine(xml_document, parent_node, 4)
            ' BaseMap holds the image file, its scale, reference points in pixels and in units,
            ' the stack position, the marker style and the world-file numbers. Every point is
            ' split into separate X and Y elements.
            Dim xmlBaseMap As XmlElement = AddXmlElement(xml_document, parent_node, "BaseMap")

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapFile As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapFile")
            ' The file path is written as plain text. Setting InnerText escapes markup characters
            ' such as & and < when the document is saved.
            xmlBaseMapFile.InnerText = BaseMap.sFile

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapScale As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapScale")
            xmlBaseMapScale.InnerText = BaseMap.dScale

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapPointIniPixelsX As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapPointIniPixelsX")
            ' The loader reads every pixel and unit coordinate in this section with the "int"
            ' conversion and a default of -1 when the element is missing.
            xmlBaseMapPointIniPixelsX.InnerText = BaseMap.PointIniPixels.X

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapPointIniPixelsY As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapPointIniPixelsY")
            xmlBaseMapPointIniPixelsY.InnerText = BaseMap.PointIniPixels.Y

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapPointFinPixelsX As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapPointFinPixelsX")
            xmlBaseMapPointFinPixelsX.InnerText = BaseMap.PointFinPixels.X

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapPointFinPixelsY As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapPointFinPixelsY")
            xmlBaseMapPointFinPixelsY.InnerText = BaseMap.PointFinPixels.Y

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapPointIniUnitsX As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapPointIniUnitsX")
            ' The unit coordinates are also read back with "int", so any fractional part is lost.
            ' CInt of "12.5" gives 12 and CInt of "13.5" gives 14, because CInt rounds halves to
            ' the even number.
            xmlBaseMapPointIniUnitsX.InnerText = BaseMap.PointIniUnits.X

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapPointIniUnitsY As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapPointIniUnitsY")
            xmlBaseMapPointIniUnitsY.InnerText = BaseMap.PointIniUnits.Y

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapPointFinUnitsX As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapPointFinUnitsX")
            xmlBaseMapPointFinUnitsX.InnerText = BaseMap.PointFinUnits.X

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapPointFinUnitsY As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapPointFinUnitsY")
            xmlBaseMapPointFinUnitsY.InnerText = BaseMap.PointFinUnits.Y

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapPointStackUnitsX As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapPointStackUnitsX")
            xmlBaseMapPointStackUnitsX.InnerText = BaseMap.PointStackUnits.X

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapPointStackUnitsY As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapPointStackUnitsY")
            xmlBaseMapPointStackUnitsY.InnerText = BaseMap.PointStackUnits.Y

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapPointStackPixelsX As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapPointStackPixelsX")
            xmlBaseMapPointStackPixelsX.InnerText = BaseMap.PointStackPixels.X

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapPointStackPixelsY As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapPointStackPixelsY")
            xmlBaseMapPointStackPixelsY.InnerText = BaseMap.PointStackPixels.Y

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlShowMarker As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapShowMarker")
            ' The marker's visibility is a Boolean written as "True" or "False". On load it
            ' defaults to False.
            xmlShowMarker.InnerText = BaseMap.StackMarker.bShow

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlMarkerSize As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapMarkerSize")
            ' The marker size is read back with the "byt" conversion, so a value above 255 fails
            ' CByte and the default of 1 is used instead.
            xmlMarkerSize.InnerText = BaseMap.StackMarker.iSize

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlMarkerColorR As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapMarkerColor.R")
            ' Colors are stored as three channel elements whose names contain a dot, such as
            ' BaseMapMarkerColor.R. A dot is a legal character in an XML name. Each channel is
            ' read back as a Byte in the range 0 to 255.
            xmlMarkerColorR.InnerText = BaseMap.StackMarker.cColor.R

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlMarkerColorG As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapMarkerColor.G")
            xmlMarkerColorG.InnerText = BaseMap.StackMarker.cColor.G

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlMarkerColorB As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapMarkerColor.B")
            xmlMarkerColorB.InnerText = BaseMap.StackMarker.cColor.B

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseMapUnits As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseMapUnits")
            ' BaseMap.Units is read back with "byt", so its text must be an integer from 0 to 255.
            xmlBaseMapUnits.InnerText = BaseMap.Units

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseHasWorldFile As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseHasWorldFile")
            ' The world-file values below are written whatever this flag says. On load each
            ' defaults to 0 when missing.
            xmlBaseHasWorldFile.InnerText = BaseMap.bHasWorldFile

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseWorldFileXPixelSize As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseWorldFileXPixelSize")
            xmlBaseWorldFileXPixelSize.InnerText = BaseMap.WorldFileInfo.rXPixelSize

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseWorldFileYPixelSize As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseWorldFileYPixelSize")
            xmlBaseWorldFileYPixelSize.InnerText = BaseMap.WorldFileInfo.rYPixelSize

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseWorldFileXRotation As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseWorldFileXRotation")
            xmlBaseWorldFileXRotation.InnerText = BaseMap.WorldFileInfo.rXRotation

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseWorldFileYRotation As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseWorldFileYRotation")
            xmlBaseWorldFileYRotation.InnerText = BaseMap.WorldFileInfo.rYRotation

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseWorldFileXUL As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseWorldFileXUL")
            xmlBaseWorldFileXUL.InnerText = BaseMap.WorldFileInfo.rXUL

            AddXmlNewLine(xml_document, xmlBaseMap, 8)
            Dim xmlBaseWorldFileYUL As XmlElement = AddXmlElement(xml_document, xmlBaseMap, "BaseWorldFileYUL")
            xmlBaseWorldFileYUL.InnerText = BaseMap.WorldFileInfo.rYUL

            AddXmlNewLine(xml_document, xmlBaseMap, 4)

            Return xmlBaseMap

        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                  vbCrLf & "Area: BaseMap" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function
    'sizing
    Private Function MakeSizingItem( _
          ByVal xml_document As Xml.XmlDocument,
          ByVal parent_node As Xml.XmlNode) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            ' The element names in Sizing carry no prefix, unlike ThermalImpact and
            ' AcousticImpact. They only have to be unique within this section, because the loader
            ' searches one section at a time.
            Dim xmlSizing As XmlElement = AddXmlElement(xml_document, parent_node, "Sizing")

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlAirTemperature As XmlElement = AddXmlElement(xml_document, xmlSizing, "AirTemperature")
            xmlAirTemperature.InnerText = Sizing.rAirTemperature

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlDesignWindSpeed As XmlElement = AddXmlElement(xml_document, xmlSizing, "DesignWindSpeed")
            xmlDesignWindSpeed.InnerText = Sizing.rDesignWindSpeed

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlConstantTransmissivity As XmlElement = AddXmlElement(xml_document, xmlSizing, "ConstantTransmissivity")
            ' The two Boolean switches are written as "True" or "False". On load they default to
            ' True and False respectively when missing.
            xmlConstantTransmissivity.InnerText = Sizing.bConstantTransmissivity

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlFractionFromGasAndDiameter As XmlElement = AddXmlElement(xml_document, xmlSizing, "FractionFromGasAndDiameter")
            xmlFractionFromGasAndDiameter.InnerText = Sizing.bFractionFromGasAndDiameter

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlBurnerDiameter As XmlElement = AddXmlElement(xml_document, xmlSizing, "BurnerDiameter")
            xmlBurnerDiameter.InnerText = Sizing.rBurnerDiameter

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlCompressibilityFactor As XmlElement = AddXmlElement(xml_document, xmlSizing, "CompressibilityFactor")
            xmlCompressibilityFactor.InnerText = Sizing.rCompressibilityFactor

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlDiameter As XmlElement = AddXmlElement(xml_document, xmlSizing, "Diameter")
            xmlDiameter.InnerText = Sizing.rDiameter

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlExplosiveLimit As XmlElement = AddXmlElement(xml_document, xmlSizing, "ExplosiveLimit")
            xmlExplosiveLimit.InnerText = Sizing.rExplosiveLimit

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlFlowRate As XmlElement = AddXmlElement(xml_document, xmlSizing, "FlowRate")
            ' FlowRate and the following doubles go through the culture-dependent text conversion
            ' described under Options.
            xmlFlowRate.InnerText = Sizing.rFlowRate

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlFractionRadiated As XmlElement = AddXmlElement(xml_document, xmlSizing, "FractionRadiated")
            xmlFractionRadiated.InnerText = Sizing.rFractionRadiated

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlHeatCombustion As XmlElement = AddXmlElement(xml_document, xmlSizing, "HeatCombustion")
            xmlHeatCombustion.InnerText = Sizing.rHeatCombustion

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlMachNumber As XmlElement = AddXmlElement(xml_document, xmlSizing, "MachNumber")
            xmlMachNumber.InnerText = Sizing.rMachNumber

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlMolecularMass As XmlElement = AddXmlElement(xml_document, xmlSizing, "MolecularMass")
            xmlMolecularMass.InnerText = Sizing.rMolecularMass

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlPressureTip As XmlElement = AddXmlElement(xml_document, xmlSizing, "PressureTip")
            xmlPressureTip.InnerText = Sizing.rPressureTip

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlRatioCp As XmlElement = AddXmlElement(xml_document, xmlSizing, "RatioCp")
            xmlRatioCp.InnerText = Sizing.rRatioCp

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlTemperature As XmlElement = AddXmlElement(xml_document, xmlSizing, "Temperature")
            xmlTemperature.InnerText = Sizing.rTemperature

            AddXmlNewLine(xml_document, xmlSizing, 8)
            Dim xmlFlaredGas As XmlElement = AddXmlElement(xml_document, xmlSizing, "FlaredGas")
            ' The flared-gas name is free text. When the element is missing it loads as "Select".
            xmlFlaredGas.InnerText = Sizing.sFlaredGas

            AddXmlNewLine(xml_document, xmlSizing, 4)
            Return xmlSizing

        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                  vbCrLf & "Area: Sizing" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try


    End Function
    'thermal impact
    Private Function MakeThermalImpactItem( _
        ByVal xml_document As Xml.XmlDocument, _
        ByVal parent_node As Xml.XmlNode) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            ' ThermalImpact prefixes every child name with the section name. The loader uses the
            ' same prefixed names.
            Dim xmlThermalImpact As XmlElement = AddXmlElement(xml_document, parent_node, "ThermalImpact")

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactConstantTransmissivity As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactConstantTransmissivity")
            ' The value is written here and written again a few elements below under the same
            ' name.
            xmlThermalImpactConstantTransmissivity.InnerText = ThermalImpact.bConstantTransmissivity

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactWindSpeed As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactWindSpeed")
            xmlThermalImpactWindSpeed.InnerText = ThermalImpact.rWindSpeed

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactWindDirection As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactWindDirection")
            xmlThermalImpactWindDirection.InnerText = ThermalImpact.rWindDirection

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactRelativeHumidity As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactRelativeHumidity")
            xmlThermalImpactRelativeHumidity.InnerText = ThermalImpact.rRelativeHumidity

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactFractionRadiated As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactFractionRadiated")
            xmlThermalImpactFractionRadiated.InnerText = ThermalImpact.rFractionRadiated

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            ' This is a second element with the same name and value as the first. The loader's
            ' name lookup returns the first matching child, so both reads in bLoadConfiguration
            ' get that first copy.
            Dim xmlThermalImpactConstantTransmissivity2 As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactConstantTransmissivity")
            xmlThermalImpactConstantTransmissivity2.InnerText = ThermalImpact.bConstantTransmissivity

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactStepsNumber As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactStepsNumber")
            ' The steps count is read back with "int" and a default of 100.
            xmlThermalImpactStepsNumber.InnerText = ThermalImpact.iStepsNumber

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactExitSpeed As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactExitSpeed")
            xmlThermalImpactExitSpeed.InnerText = ThermalImpact.rExitSpeed

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactInitialDistance As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactInitialDistance")
            xmlThermalImpactInitialDistance.InnerText = ThermalImpact.rInitialDistance

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactFlameLength As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactFlameLength")
            xmlThermalImpactFlameLength.InnerText = ThermalImpact.rFlameLength

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactHeatReleased As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactHeatReleased")
            xmlThermalImpactHeatReleased.InnerText = ThermalImpact.rHeatReleased

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactStackHeight As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactStackHeight")
            xmlThermalImpactStackHeight.InnerText = ThermalImpact.rStackHeight

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactStackDiameter As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactStackDiameter")
            xmlThermalImpactStackDiameter.InnerText = ThermalImpact.rStackDiameter

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactStep As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactStep")
            xmlThermalImpactStep.InnerText = ThermalImpact.rStep

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactTransmissivity As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactTransmissivity")
            xmlThermalImpactTransmissivity.InnerText = ThermalImpact.rTransmissivity

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactFlowingTemperature As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactFlowingTemperature")
            ' The element is named FlowingTemperature but holds ThermalImpact.rTemperature. The
            ' loader maps it back to the same field under that name.
            xmlThermalImpactFlowingTemperature.InnerText = ThermalImpact.rTemperature

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactMolecularMass As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactMolecularMass")
            xmlThermalImpactMolecularMass.InnerText = ThermalImpact.rMolecularMass

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactAirTemperature As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactAirTemperature")
            xmlThermalImpactAirTemperature.InnerText = ThermalImpact.rAirTemperature

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactExplosiveLimit As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactExplosiveLimit")
            xmlThermalImpactExplosiveLimit.InnerText = ThermalImpact.rExplosiveLimit

            AddXmlNewLine(xml_document, xmlThermalImpact, 8)
            Dim xmlThermalImpactCalculationHeight As XmlElement = AddXmlElement(xml_document, xmlThermalImpact, "ThermalImpactCalculationHeight")
            ' The calculation height defaults to 0 on load, unlike most other ThermalImpact
            ' doubles.
            xmlThermalImpactCalculationHeight.InnerText = ThermalImpact.rCalculationHeight

            AddXmlNewLine(xml_document, xmlThermalImpact, 4)

            Return xmlThermalImpact
        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                  vbCrLf & "Area: ThermalImpact" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    Private Function MakeAcousticImpactItem( _
         ByVal xml_document As Xml.XmlDocument, _
         ByVal parent_node As Xml.XmlNode) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            ' AcousticImpact follows the same prefixed-name scheme as ThermalImpact.
            Dim xmlAcousticImpact As XmlElement = AddXmlElement(xml_document, parent_node, "AcousticImpact")

            AddXmlNewLine(xml_document, xmlAcousticImpact, 8)
            Dim xmlAcousticImpactFlowRate As XmlElement = AddXmlElement(xml_document, xmlAcousticImpact, "AcousticImpactFlowRate")
            xmlAcousticImpactFlowRate.InnerText = AcousticImpact.rFlowRate

            AddXmlNewLine(xml_document, xmlAcousticImpact, 8)
            Dim xmlAcousticImpactMolecularMass As XmlElement = AddXmlElement(xml_document, xmlAcousticImpact, "AcousticImpactMolecularMass")
            xmlAcousticImpactMolecularMass.InnerText = AcousticImpact.rMolecularMass

            AddXmlNewLine(xml_document, xmlAcousticImpact, 8)
            Dim xmlAcousticImpactPressureRatio As XmlElement = AddXmlElement(xml_document, xmlAcousticImpact, "AcousticImpactPressureRatio")
            xmlAcousticImpactPressureRatio.InnerText = AcousticImpact.rPressureRatio

            AddXmlNewLine(xml_document, xmlAcousticImpact, 8)
            Dim xmlAcousticImpactRatioCp As XmlElement = AddXmlElement(xml_document, xmlAcousticImpact, "AcousticImpactRatioCp")
            xmlAcousticImpactRatioCp.InnerText = AcousticImpact.rRatioCp

            AddXmlNewLine(xml_document, xmlAcousticImpact, 8)
            Dim xmlAcousticImpactStackHeight As XmlElement = AddXmlElement(xml_document, xmlAcousticImpact, "AcousticImpactStackHeight")
            xmlAcousticImpactStackHeight.InnerText = AcousticImpact.rStackHeight

            AddXmlNewLine(xml_document, xmlAcousticImpact, 8)
            Dim xmlAcousticImpactTemperature As XmlElement = AddXmlElement(xml_document, xmlAcousticImpact, "AcousticImpactTemperature")
            xmlAcousticImpactTemperature.InnerText = AcousticImpact.rTemperature

            AddXmlNewLine(xml_document, xmlAcousticImpact, 8)
            Dim xmlAcousticImpactInitialDistance As XmlElement = AddXmlElement(xml_document, xmlAcousticImpact, "AcousticImpactInitialDistance")
            xmlAcousticImpactInitialDistance.InnerText = AcousticImpact.rInitialDistance

            AddXmlNewLine(xml_document, xmlAcousticImpact, 8)
            Dim xmlAcousticImpactStep As XmlElement = AddXmlElement(xml_document, xmlAcousticImpact, "AcousticImpactStep")
            xmlAcousticImpactStep.InnerText = AcousticImpact.rStep

            AddXmlNewLine(xml_document, xmlAcousticImpact, 8)
            Dim xmlAcousticImpactStepsNumber As XmlElement = AddXmlElement(xml_document, xmlAcousticImpact, "AcousticImpactStepsNumber")
            ' The loader reads this count with the "dbl" conversion and a default of 100. The
            ' resulting Double is converted again when it is assigned to the field.
            xmlAcousticImpactStepsNumber.InnerText = AcousticImpact.iStepsNumber

            AddXmlNewLine(xml_document, xmlAcousticImpact, 8)
            Dim xmlAcousticImpactCalculationHeight As XmlElement = AddXmlElement(xml_document, xmlAcousticImpact, "AcousticImpactCalculationHeight")
            xmlAcousticImpactCalculationHeight.InnerText = AcousticImpact.rCalculationHeight

            AddXmlNewLine(xml_document, xmlAcousticImpact, 4)

            Return xmlAcousticImpact
        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                  vbCrLf & "Area: AcousticImpact" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    Private Function MakeRadiationLevelsItem( _
         ByVal xml_document As Xml.XmlDocument, _
         ByVal parent_node As Xml.XmlNode) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            ' This section holds only the level count. The levels themselves are written as
            ' separate siblings by MakeSingleRadiationLevelItem.
            Dim xmlRadiationLevels As XmlElement = AddXmlElement(xml_document, parent_node, "RadiationLevels")

            AddXmlNewLine(xml_document, xmlRadiationLevels, 8)
            Dim xmlRadiationLevelsNumber As XmlElement = AddXmlElement(xml_document, xmlRadiationLevels, "Number")
            ' The loader sizes RadiationLevels from this number before it reads the per-level
            ' elements. It therefore has to match the number of RadiationLevel_ elements, which
            ' holds because both loops use iRadiationLevels.
            xmlRadiationLevelsNumber.InnerText = iRadiationLevels

            AddXmlNewLine(xml_document, xmlRadiationLevels, 4)

            Return xmlRadiationLevels
        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                  vbCrLf & "Area: RadiationLevels" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    Private Function MakeSingleRadiationLevelItem( _
        ByVal xml_document As Xml.XmlDocument, _
        ByVal parent_node As Xml.XmlNode, ByVal iL As Integer) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            ' iL is 1-based. The element suffix uses iL, while the array is indexed with iL - 1.
            ' Example: iL = 3 writes RadiationLevel_3 from RadiationLevels(2).
            Dim xmlRadiationLevel As XmlElement = AddXmlElement(xml_document, parent_node, "RadiationLevel_" & iL.ToString)

            AddXmlNewLine(xml_document, xmlRadiationLevel, 8)
            Dim xmlRadiationValue As XmlElement = AddXmlElement(xml_document, xmlRadiationLevel, "RadiationValue")
            ' Value is converted with ToString in the current culture and parsed back with CDbl.
            ' The loader's default for it is 0.
            xmlRadiationValue.InnerText = RadiationLevels(iL - 1).Value.ToString

            AddXmlNewLine(xml_document, xmlRadiationLevel, 8)
            Dim xmlRadiationLineColorR As XmlElement = AddXmlElement(xml_document, xmlRadiationLevel, "RadiationLineColor.R")
            ' Line color channels are read back with "byt" and a default of 0.
            xmlRadiationLineColorR.InnerText = RadiationLevels(iL - 1).LineColor.R.ToString

            AddXmlNewLine(xml_document, xmlRadiationLevel, 8)
            Dim xmlRadiationLineColorG As XmlElement = AddXmlElement(xml_document, xmlRadiationLevel, "RadiationLineColor.G")
            xmlRadiationLineColorG.InnerText = RadiationLevels(iL - 1).LineColor.G.ToString

            AddXmlNewLine(xml_document, xmlRadiationLevel, 8)
            Dim xmlRadiationLineColorB As XmlElement = AddXmlElement(xml_document, xmlRadiationLevel, "RadiationLineColor.B")
            xmlRadiationLineColorB.InnerText = RadiationLevels(iL - 1).LineColor.B.ToString

            AddXmlNewLine(xml_document, xmlRadiationLevel, 8)
            Dim xmlRadiationLineWidth As XmlElement = AddXmlElement(xml_document, xmlRadiationLevel, "RadiationLineWidth")
            ' The line width is also read back with "byt", so it must fit 0 to 255.
            xmlRadiationLineWidth.InnerText = RadiationLevels(iL - 1).LineWidth.ToString

            AddXmlNewLine(xml_document, xmlRadiationLevel, 8)
            Dim xmlRadiationCaption As XmlElement = AddXmlElement(xml_document, xmlRadiationLevel, "RadiationCaption")
            ' The caption may be empty. It loads back as String.Empty when the element is missing.
            xmlRadiationCaption.InnerText = RadiationLevels(iL - 1).Caption

            AddXmlNewLine(xml_document, xmlRadiationLevel, 8)
            Dim xmlRadiationShowLabel As XmlElement = AddXmlElement(xml_document, xmlRadiationLevel, "RadiationShowLabel")
            ' ShowLabel is written through implicit conversion, so it reads back True only if the
            ' text is exactly "True".
            xmlRadiationShowLabel.InnerText = RadiationLevels(iL - 1).ShowLabel

            AddXmlNewLine(xml_document, xmlRadiationLevel, 8)
            Dim xmlRadiationLabelFontFamily As XmlElement = AddXmlElement(xml_document, xmlRadiationLevel, "RadiationLabelFontFamily")
            ' The font family is stored by name. The loader falls back to "Arial" when the element
            ' is missing.
            xmlRadiationLabelFontFamily.InnerText = RadiationLevels(iL - 1).Label.sFamily

            AddXmlNewLine(xml_document, xmlRadiationLevel, 8)
            Dim xmlRadiationLabelFontSize As XmlElement = AddXmlElement(xml_document, xmlRadiationLevel, "RadiationLabelFontSize")
            xmlRadiationLabelFontSize.InnerText = RadiationLevels(iL - 1).Label.iSize

            AddXmlNewLine(xml_document, xmlRadiationLevel, 8)
            Dim xmlRadiationLabelFontColorR As XmlElement = AddXmlElement(xml_document, xmlRadiationLevel, "RadiationLabelFontColor.R")
            ' Label color channels are read back with "int" rather than "byt", and the result is
            ' then assigned to the channel.
            xmlRadiationLabelFontColorR.InnerText = RadiationLevels(iL - 1).Label.cColor.R

            AddXmlNewLine(xml_document, xmlRadiationLevel, 8)
            Dim xmlRadiationLabelFontColorG As XmlElement = AddXmlElement(xml_document, xmlRadiationLevel, "RadiationLabelFontColor.G")
            xmlRadiationLabelFontColorG.InnerText = RadiationLevels(iL - 1).Label.cColor.G

            AddXmlNewLine(xml_document, xmlRadiationLevel, 8)
            Dim xmlRadiationLabelFontColorB As XmlElement = AddXmlElement(xml_document, xmlRadiationLevel, "RadiationLabelFontColor.B")
            xmlRadiationLabelFontColorB.InnerText = RadiationLevels(iL - 1).Label.cColor.B

            AddXmlNewLine(xml_document, xmlRadiationLevel, 8)
            Dim xmlRadiationLabelDirection As XmlElement = AddXmlElement(xml_document, xmlRadiationLevel, "RadiationLabelDirection")
            ' The label direction defaults to 90 on load.
            xmlRadiationLabelDirection.InnerText = RadiationLevels(iL - 1).Label.rDirection

            AddXmlNewLine(xml_document, xmlRadiationLevel, 4)

            Return xmlRadiationLevel
        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                  vbCrLf & "Area: SingleRadiationLevel" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    Private Function MakeNoiseLevelsItem( _
        ByVal xml_document As Xml.XmlDocument, _
        ByVal parent_node As Xml.XmlNode) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            ' NoiseLevels mirrors RadiationLevels: it stores only the count, and the individual
            ' levels are siblings under the root.
            Dim xmlNoiseLevels As XmlElement = AddXmlElement(xml_document, parent_node, "NoiseLevels")

            AddXmlNewLine(xml_document, xmlNoiseLevels, 8)
            Dim xmlNoiseLevelsNumber As XmlElement = AddXmlElement(xml_document, xmlNoiseLevels, "Number")
            ' This count sizes NoiseLevels on load, so it has to equal the number of NoiseLevel_
            ' elements that follow.
            xmlNoiseLevelsNumber.InnerText = iNoiseLevels

            AddXmlNewLine(xml_document, xmlNoiseLevels, 4)

            Return xmlNoiseLevels
        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                  vbCrLf & "Area: NoiseLevels" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    Private Function MakeSingleNoiseLevelItem( _
        ByVal xml_document As Xml.XmlDocument, _
        ByVal parent_node As Xml.XmlNode, ByVal iL As Integer) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            ' Same 1-based mapping as the radiation levels. Example: iL = 1 writes NoiseLevel_1
            ' from NoiseLevels(0).
            Dim xmlNoiseLevel As XmlElement = AddXmlElement(xml_document, parent_node, "NoiseLevel_" & iL.ToString)

            AddXmlNewLine(xml_document, xmlNoiseLevel, 8)
            Dim xmlNoiseValue As XmlElement = AddXmlElement(xml_document, xmlNoiseLevel, "NoiseValue")
            xmlNoiseValue.InnerText = NoiseLevels(iL - 1).Value.ToString

            AddXmlNewLine(xml_document, xmlNoiseLevel, 8)
            Dim xmlNoiseLineColorR As XmlElement = AddXmlElement(xml_document, xmlNoiseLevel, "NoiseLineColor.R")
            xmlNoiseLineColorR.InnerText = NoiseLevels(iL - 1).LineColor.R.ToString

            AddXmlNewLine(xml_document, xmlNoiseLevel, 8)
            Dim xmlNoiseLineColorG As XmlElement = AddXmlElement(xml_document, xmlNoiseLevel, "NoiseLineColor.G")
            xmlNoiseLineColorG.InnerText = NoiseLevels(iL - 1).LineColor.G.ToString

            AddXmlNewLine(xml_document, xmlNoiseLevel, 8)
            Dim xmlNoiseLineColorB As XmlElement = AddXmlElement(xml_document, xmlNoiseLevel, "NoiseLineColor.B")
            xmlNoiseLineColorB.InnerText = NoiseLevels(iL - 1).LineColor.B.ToString

            AddXmlNewLine(xml_document, xmlNoiseLevel, 8)
            Dim xmlNoiseLineWidth As XmlElement = AddXmlElement(xml_document, xmlNoiseLevel, "NoiseLineWidth")
            xmlNoiseLineWidth.InnerText = NoiseLevels(iL - 1).LineWidth.ToString

            AddXmlNewLine(xml_document, xmlNoiseLevel, 8)
            Dim xmlNoiseCaption As XmlElement = AddXmlElement(xml_document, xmlNoiseLevel, "NoiseCaption")
            xmlNoiseCaption.InnerText = NoiseLevels(iL - 1).Caption

            AddXmlNewLine(xml_document, xmlNoiseLevel, 8)
            Dim xmlNoiseShowLabel As XmlElement = AddXmlElement(xml_document, xmlNoiseLevel, "NoiseShowLabel")
            xmlNoiseShowLabel.InnerText = NoiseLevels(iL - 1).ShowLabel

            AddXmlNewLine(xml_document, xmlNoiseLevel, 8)
            Dim xmlNoiseLabelFontFamily As XmlElement = AddXmlElement(xml_document, xmlNoiseLevel, "NoiseLabelFontFamily")
            xmlNoiseLabelFontFamily.InnerText = NoiseLevels(iL - 1).Label.sFamily

            AddXmlNewLine(xml_document, xmlNoiseLevel, 8)
            Dim xmlNoiseLabelFontSize As XmlElement = AddXmlElement(xml_document, xmlNoiseLevel, "NoiseLabelFontSize")
            xmlNoiseLabelFontSize.InnerText = NoiseLevels(iL - 1).Label.iSize

            AddXmlNewLine(xml_document, xmlNoiseLevel, 8)
            Dim xmlNoiseLabelFontColorR As XmlElement = AddXmlElement(xml_document, xmlNoiseLevel, "NoiseLabelFontColor.R")
            xmlNoiseLabelFontColorR.InnerText = NoiseLevels(iL - 1).Label.cColor.R

            AddXmlNewLine(xml_document, xmlNoiseLevel, 8)
            Dim xmlNoiseLabelFontColorG As XmlElement = AddXmlElement(xml_document, xmlNoiseLevel, "NoiseLabelFontColor.G")
            xmlNoiseLabelFontColorG.InnerText = NoiseLevels(iL - 1).Label.cColor.G

            AddXmlNewLine(xml_document, xmlNoiseLevel, 8)
            Dim xmlNoiseLabelFontColorB As XmlElement = AddXmlElement(xml_document, xmlNoiseLevel, "NoiseLabelFontColor.B")
            xmlNoiseLabelFontColorB.InnerText = NoiseLevels(iL - 1).Label.cColor.B

            AddXmlNewLine(xml_document, xmlNoiseLevel, 8)
            Dim xmlNoiseLabelDirection As XmlElement = AddXmlElement(xml_document, xmlNoiseLevel, "NoiseLabelDirection")
            ' The noise label direction defaults to 90 on load, the same as the radiation labels.
            xmlNoiseLabelDirection.InnerText = NoiseLevels(iL - 1).Label.rDirection

            AddXmlNewLine(xml_document, xmlNoiseLevel, 4)

            Return xmlNoiseLevel
        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                  vbCrLf & "Area: SingleNoiseLevel" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    'kml export for radiation
    Private Function MakeKMLExportRadiationItem( _
        ByVal xml_document As Xml.XmlDocument, _
        ByVal parent_node As Xml.XmlNode) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            ' Each KML export section stores the same six kinds of value: centre-as-lon/lat flag,
            ' UTM zone, hemisphere flag, output file, centre point and legend title.
            Dim xmlKMLExportRadiation As XmlElement = AddXmlElement(xml_document, parent_node, "KMLExportRadiation")

            AddXmlNewLine(xml_document, xmlKMLExportRadiation, 8)
            Dim xmlKMLExportRadiationCentreLL As XmlElement = AddXmlElement(xml_document, xmlKMLExportRadiation, "KMLExportRadiationCentreLL")
            xmlKMLExportRadiationCentreLL.InnerText = KMLExportRadiation.bCentreLonLat

            AddXmlNewLine(xml_document, xmlKMLExportRadiation, 8)
            Dim xmlKMLExportRadiationUTMZone As XmlElement = AddXmlElement(xml_document, xmlKMLExportRadiation, "KMLExportRadiationUTMZone")
            ' The UTM zone is read back with "int" and defaults to -1 when missing.
            xmlKMLExportRadiationUTMZone.InnerText = KMLExportRadiation.iUTMZone

            AddXmlNewLine(xml_document, xmlKMLExportRadiation, 8)
            Dim xmlKMLExportRadiationSouthernHemisphere As XmlElement = AddXmlElement(xml_document, xmlKMLExportRadiation, "KMLExportRadiationSouthernHemisphere")
            xmlKMLExportRadiationSouthernHemisphere.InnerText = KMLExportRadiation.bSouthernHemisphere

            AddXmlNewLine(xml_document, xmlKMLExportRadiation, 8)
            Dim xmlKMLExportRadiationFile As XmlElement = AddXmlElement(xml_document, xmlKMLExportRadiation, "KMLExportRadiationFile")
            xmlKMLExportRadiationFile.InnerText = KMLExportRadiation.sFile

            AddXmlNewLine(xml_document, xmlKMLExportRadiation, 8)
            Dim xmlKMLExportRadiationX As XmlElement = AddXmlElement(xml_document, xmlKMLExportRadiation, "KMLExportRadiationX")
            ' The centre coordinates are read back as doubles and default to -200 when missing.
            xmlKMLExportRadiationX.InnerText = KMLExportRadiation.pCentre.X

            AddXmlNewLine(xml_document, xmlKMLExportRadiation, 8)
            Dim xmlKMLExportRadiationY As XmlElement = AddXmlElement(xml_document, xmlKMLExportRadiation, "KMLExportRadiationY")
            xmlKMLExportRadiationY.InnerText = KMLExportRadiation.pCentre.Y

            AddXmlNewLine(xml_document, xmlKMLExportRadiation, 8)
            Dim xmlKMLExportRadiationLegendTitle As XmlElement = AddXmlElement(xml_document, xmlKMLExportRadiation, "KMLExportRadiationLegendTitle")
            xmlKMLExportRadiationLegendTitle.InnerText = KMLExportRadiation.sLegendTitle

            ' This writer emits no color elements. The three KMLExportRadiationColor reads in the
            ' loader therefore always take their default of 0.
            AddXmlNewLine(xml_document, xmlKMLExportRadiation, 4)

            Return xmlKMLExportRadiation
        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                        vbCrLf & "Area: KMLExportRadiation" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try


    End Function

    'KML export for noise
    Private Function MakeKMLExportNoiseItem( _
       ByVal xml_document As Xml.XmlDocument, _
       ByVal parent_node As Xml.XmlNode) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            Dim xmlKMLExportNoise As XmlElement = AddXmlElement(xml_document, parent_node, "KMLExportNoise")

            AddXmlNewLine(xml_document, xmlKMLExportNoise, 8)
            Dim xmlKMLExportNoiseCentreLL As XmlElement = AddXmlElement(xml_document, xmlKMLExportNoise, "KMLExportNoiseCentreLL")
            xmlKMLExportNoiseCentreLL.InnerText = KMLExportNoise.bCentreLonLat

            AddXmlNewLine(xml_document, xmlKMLExportNoise, 8)
            Dim xmlKMLExportNoiseUTMZone As XmlElement = AddXmlElement(xml_document, xmlKMLExportNoise, "KMLExportNoiseUTMZone")
            xmlKMLExportNoiseUTMZone.InnerText = KMLExportNoise.iUTMZone

            AddXmlNewLine(xml_document, xmlKMLExportNoise, 8)
            Dim xmlKMLExportNoiseSouthernHemisphere As XmlElement = AddXmlElement(xml_document, xmlKMLExportNoise, "KMLExportNoiseSouthernHemisphere")
            xmlKMLExportNoiseSouthernHemisphere.InnerText = KMLExportNoise.bSouthernHemisphere

            AddXmlNewLine(xml_document, xmlKMLExportNoise, 8)
            Dim xmlKMLExportNoiseFile As XmlElement = AddXmlElement(xml_document, xmlKMLExportNoise, "KMLExportNoiseFile")
            xmlKMLExportNoiseFile.InnerText = KMLExportNoise.sFile

            AddXmlNewLine(xml_document, xmlKMLExportNoise, 8)
            Dim xmlKMLExportNoiseX As XmlElement = AddXmlElement(xml_document, xmlKMLExportNoise, "KMLExportNoiseX")
            xmlKMLExportNoiseX.InnerText = KMLExportNoise.pCentre.X

            AddXmlNewLine(xml_document, xmlKMLExportNoise, 8)
            Dim xmlKMLExportNoiseY As XmlElement = AddXmlElement(xml_document, xmlKMLExportNoise, "KMLExportNoiseY")
            xmlKMLExportNoiseY.InnerText = KMLExportNoise.pCentre.Y

            AddXmlNewLine(xml_document, xmlKMLExportNoise, 8)
            ' The element name has a lowercase "noise" in KMLExportnoiseLegendTitle. The loader
            ' asks for the same spelling, and XML names are case-sensitive.
            Dim xmlKMLExportnoiseLegendTitle As XmlElement = AddXmlElement(xml_document, xmlKMLExportNoise, "KMLExportnoiseLegendTitle")
            xmlKMLExportnoiseLegendTitle.InnerText = KMLExportNoise.sLegendTitle

            ' As with radiation, no KMLExportNoiseColor elements are written, so the loader sets
            ' those channels to 0.
            AddXmlNewLine(xml_document, xmlKMLExportNoise, 4)

            Return xmlKMLExportNoise
        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                        vbCrLf & "Area: KMLExportNoise" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function


    'KML export for stack
    Private Function MakeStackKMLItem( _
      ByVal xml_document As Xml.XmlDocument, _
      ByVal parent_node As Xml.XmlNode) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            ' The stack export is the only KML section whose color is saved. Its three channels
            ' follow the legend title.
            Dim xmlKMLStackExport As XmlElement = AddXmlElement(xml_document, parent_node, "KMLStackExport")

            AddXmlNewLine(xml_document, xmlKMLStackExport, 8)
            Dim xmlKMLStackExportCentreLL As XmlElement = AddXmlElement(xml_document, xmlKMLStackExport, "KMLStackExportCentreLL")
            xmlKMLStackExportCentreLL.InnerText = KMLStackExport.bCentreLonLat

            AddXmlNewLine(xml_document, xmlKMLStackExport, 8)
            Dim xmlKMLStackExportUTMZone As XmlElement = AddXmlElement(xml_document, xmlKMLStackExport, "KMLStackExportUTMZone")
            xmlKMLStackExportUTMZone.InnerText = KMLStackExport.iUTMZone

            AddXmlNewLine(xml_document, xmlKMLStackExport, 8)
            Dim xmlKMLStackExportSouthernHemisphere As XmlElement = AddXmlElement(xml_document, xmlKMLStackExport, "KMLStackExportSouthernHemisphere")
            xmlKMLStackExportSouthernHemisphere.InnerText = KMLStackExport.bSouthernHemisphere

            AddXmlNewLine(xml_document, xmlKMLStackExport, 8)
            Dim xmlKMLStackExportFile As XmlElement = AddXmlElement(xml_document, xmlKMLStackExport, "KMLStackExportFile")
            xmlKMLStackExportFile.InnerText = KMLStackExport.sFile

            AddXmlNewLine(xml_document, xmlKMLStackExport, 8)
            Dim xmlKMLStackExportX As XmlElement = AddXmlElement(xml_document, xmlKMLStackExport, "KMLStackExportX")
            xmlKMLStackExportX.InnerText = KMLStackExport.pCentre.X

            AddXmlNewLine(xml_document, xmlKMLStackExport, 8)
            Dim xmlKMLStackExportY As XmlElement = AddXmlElement(xml_document, xmlKMLStackExport, "KMLStackExportY")
            xmlKMLStackExportY.InnerText = KMLStackExport.pCentre.Y

            AddXmlNewLine(xml_document, xmlKMLStackExport, 8)
            Dim xmlKMLStackExportLegendTitle As XmlElement = AddXmlElement(xml_document, xmlKMLStackExport, "KMLStackExportLegendTitle")
            xmlKMLStackExportLegendTitle.InnerText = KMLStackExport.sLegendTitle

            AddXmlNewLine(xml_document, xmlKMLStackExport, 8)
            Dim xmlKMLStackExportColorR As XmlElement = AddXmlElement(xml_document, xmlKMLStackExport, "KMLStackExportColor.R")
            ' The color channels are read back with "byt" and default to 0.
            xmlKMLStackExportColorR.InnerText = KMLStackExport.cColor.R

            AddXmlNewLine(xml_document, xmlKMLStackExport, 8)
            Dim xmlKMLStackExportColorG As XmlElement = AddXmlElement(xml_document, xmlKMLStackExport, "KMLStackExportColor.G")
            xmlKMLStackExportColorG.InnerText = KMLStackExport.cColor.G

            AddXmlNewLine(xml_document, xmlKMLStackExport, 8)
            Dim xmlKMLStackExportColorB As XmlElement = AddXmlElement(xml_document, xmlKMLStackExport, "KMLStackExportColor.B")
            xmlKMLStackExportColorB.InnerText = KMLStackExport.cColor.B

            AddXmlNewLine(xml_document, xmlKMLStackExport, 4)

            Return xmlKMLStackExport
        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                        vbCrLf & "Area: KMLStackExport" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


    'stream
    Private Function MakeStreamItem( _
        ByVal xml_document As Xml.XmlDocument, _
        ByVal parent_node As Xml.XmlNode) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            Dim xmlStream As XmlElement = AddXmlElement(xml_document, parent_node, "Stream")

            AddXmlNewLine(xml_document, xmlStream, 8)
            Dim xmlStreamUseAP42_VOC As XmlElement = AddXmlElement(xml_document, xmlStream, "StreamUseAP42_VOC")
            ' The loader defaults this flag to True when missing, unlike most Boolean settings
            ' here, which default to False.
            xmlStreamUseAP42_VOC.InnerText = Stream.bUseAP42_VOC

            AddXmlNewLine(xml_document, xmlStream, 8)
            Dim xmlStreamVOCDestructionEfficiency As XmlElement = AddXmlElement(xml_document, xmlStream, "StreamVOCDestructionEfficiency")
            xmlStreamVOCDestructionEfficiency.InnerText = Stream.rVOCDestructionEfficiency

            AddXmlNewLine(xml_document, xmlStream, 8)
            Dim xmlStreamSmokingType As XmlElement = AddXmlElement(xml_document, xmlStream, "StreamSmokingType")
            ' SmokingType is read back with "byt", so its text must be a whole number from 0 to
            ' 255.
            xmlStreamSmokingType.InnerText = Stream.SmokingType

            AddXmlNewLine(xml_document, xmlStream, 8)
            Dim xmlStreamMassFlowRate As XmlElement = AddXmlElement(xml_document, xmlStream, "StreamMassFlowRate")
            ' The mass flow, excess air and reference O2 values default to -1 on load.
            xmlStreamMassFlowRate.InnerText = Stream.rMassFlowRate

            AddXmlNewLine(xml_document, xmlStream, 8)
            Dim xmlStreamExcessAir As XmlElement = AddXmlElement(xml_document, xmlStream, "StreamExcessAir")
            xmlStreamExcessAir.InnerText = Stream.rExcessAir

            AddXmlNewLine(xml_document, xmlStream, 8)
            Dim xmlStreamReferenceO2 As XmlElement = AddXmlElement(xml_document, xmlStream, "StreamReferenceO2")
            xmlStreamReferenceO2.InnerText = Stream.rReferenceO2

            AddXmlNewLine(xml_document, xmlStream, 4)

            Return xmlStream
        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                        vbCrLf & "Area: Stream" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    'stream composition
    Private Function MakeStreamCompositionItem( _
       ByVal xml_document As Xml.XmlDocument, _
       ByVal parent_node As Xml.XmlNode) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            ' The composition section has one child per substance, so its size follows
            ' iStreamSubstances rather than a fixed list of fields.
            Dim xmlStreamComposition As XmlElement = AddXmlElement(xml_document, parent_node, "StreamComposition")

            ' Each element name is built by appending the substance name, so every name must be a
            ' legal XML name. CreateElement throws for an illegal name, which ends the loop in the
            ' Catch below. Names should also be distinct, because on load a repeated name finds
            ' the first element for both. A count of 0 leaves the section empty.
            For i As Integer = 0 To iStreamSubstances - 1
                AddXmlNewLine(xml_document, xmlStreamComposition, 8)
                Dim xmlElem As XmlElement = AddXmlElement(xml_document, xmlStreamComposition, "StreamComposition_" & StreamSubstances(i).sName)
                ' Only the volume percent is stored. The substance list itself is not saved, so
                ' the loader can fill in only substances that already exist in StreamSubstances.
                xmlElem.InnerText = StreamSubstances(i).rVolumePercent.ToString
            Next i

            AddXmlNewLine(xml_document, xmlStreamComposition, 4)

            Return xmlStreamComposition
        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                        vbCrLf & "Area: StreamComposition" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    'air composition
    Private Function MakeAirCompositionItem( _
      ByVal xml_document As Xml.XmlDocument, _
      ByVal parent_node As Xml.XmlNode) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            ' The air composition uses the same per-substance naming scheme, with the
            ' AirComposition_ prefix and the AirSubstances list.
            Dim xmlAirComposition As XmlElement = AddXmlElement(xml_document, parent_node, "AirComposition")

            ' The loop runs from 0 to iAirSubstances - 1, so the count must not exceed the length
            ' of AirSubstances.
            For i As Integer = 0 To iAirSubstances - 1
                AddXmlNewLine(xml_document, xmlAirComposition, 8)
                Dim xmlElem As XmlElement = AddXmlElement(xml_document, xmlAirComposition, "AirComposition_" & AirSubstances(i).sName)
                xmlElem.InnerText = AirSubstances(i).rVolumePercent.ToString
            Next i
            AddXmlNewLine(xml_document, xmlAirComposition, 4)

            Return xmlAirComposition
        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                        vbCrLf & "Area: AirComposition" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    'effective params
    Private Function MakeEffectiveStackParametersItem(
       ByVal xml_document As Xml.XmlDocument,
       ByVal parent_node As Xml.XmlNode) As XmlElement

        Try
            ' Format the parent node.
            AddXmlNewLine(xml_document, parent_node, 4)
            ' This is the last section written. CreateXmlFile then adds an indent-0 line break, so
            ' the closing Flares tag starts at the left margin.
            Dim xmlEffectiveStackParameters As XmlElement = AddXmlElement(xml_document, parent_node, "EffectiveStackParameters")

            AddXmlNewLine(xml_document, xmlEffectiveStackParameters, 8)
            Dim xmlEffectiveStackParametersStackTemperature As XmlElement = AddXmlElement(xml_document, xmlEffectiveStackParameters, "EffectiveStackParametersStackTemperature")
            ' The four effective stack values default to -1 on load when missing.
            xmlEffectiveStackParametersStackTemperature.InnerText = EffectiveStackParameters.rStackTemperature

            AddXmlNewLine(xml_document, xmlEffectiveStackParameters, 8)
            Dim xmlEffectiveStackParametersStackVelocity As XmlElement = AddXmlElement(xml_document, xmlEffectiveStackParameters, "EffectiveStackParametersStackVelocity")
            xmlEffectiveStackParametersStackVelocity.InnerText = EffectiveStackParameters.rStackVelocity

            AddXmlNewLine(xml_document, xmlEffectiveStackParameters, 8)
            Dim xmlEffectiveStackParametersAmbientTemperature As XmlElement = AddXmlElement(xml_document, xmlEffectiveStackParameters, "EffectiveStackParametersAmbientTemperature")
            xmlEffectiveStackParametersAmbientTemperature.InnerText = EffectiveStackParameters.rAmbientTemperature

            AddXmlNewLine(xml_document, xmlEffectiveStackParameters, 8)
            Dim xmlEffectiveStackParametersPercentLostRadiating As XmlElement = AddXmlElement(xml_document, xmlEffectiveStackParameters, "EffectiveStackParametersPercentLostRadiating")
            xmlEffectiveStackParametersPercentLostRadiating.InnerText = EffectiveStackParameters.rPercentLostRadiating

            AddXmlNewLine(xml_document, xmlEffectiveStackParameters, 4)

            Return xmlEffectiveStackParameters
        Catch ex As Exception
            Dim msg As String = "Error saving configuration file " & sConfigurationFile &
                        vbCrLf & "Area: EffectiveStackParameters" & vbCrLf & ex.Message
            MessageBox.Show(msg, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns True after filling every settings structure from sConfigurationFile, and False only
    ''' when the file cannot be opened or parsed. Any section or value missing from the file is
    ''' replaced by its default rather than reported. An exception raised after the load succeeds is
    ''' not caught here.
    ''' </summary>
    Public Function bLoadConfiguration() As Boolean
        ' The function's value starts as False, so the Exit Function in the Catch returns False.
        bLoadConfiguration = False

        Dim xmlDoc As New Xml.XmlDocument
        Try
            ' Load reads and parses the file in one step. A missing file and malformed XML both
            ' end up in the Catch.
            xmlDoc.Load(sConfigurationFile)
        Catch ex As Exception
            ' The message shows the path and the parser's text. No settings have been changed at
            ' this point, so the previous values stay in place.
            MessageBox.Show("Error opening file '" & sConfigurationFile &
                            "'" & vbCrLf &
                            ex.Message,
                            sMsgCaption,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            ' Dropping the local reference has no effect outside this function. The method then
            ' returns False.
            If Not IsNothing(xmlDoc) Then
                xmlDoc = Nothing
            End If
            Exit Function
        End Try

        'options
        Dim xmlSection As Xml.XmlNode = xmlDoc.DocumentElement("Options")

        ' DocumentElement is the root, whatever its name. Its indexer returns the first child
        ' element named Options, or Nothing. When the section is absent, every GetChildValue call
        ' below gets Nothing as parent and returns its default.
        Options.Units = GetChildValue(xmlSection, "Units", "int", UnitsEnum.SI)
        Options.bDesignCriteriaHorizontal = GetChildValue(xmlSection, "DesignCriteriaHorizontal", "boo", True)
        Options.bDesignCriteriaVertical = GetChildValue(xmlSection, "DesignCriteriaVertical", "boo", False)
        Options.rAirMolecularMass = GetChildValue(xmlSection, "AirMolecularMass", "dbl", 29)
        Options.rAllowableMaximumRadiation = GetChildValue(xmlSection, "AllowableMaximumRadiation", "dbl", 6.3)
        Options.rAllowableRadiationDistance = GetChildValue(xmlSection, "AllowableRadiationDistance", "dbl", 45.7)
        Options.sTemporaryFilesFolder = GetChildValue(xmlSection, "TemporaryFilesFolder", "str", String.Empty)

        Options.CalculationMethod = GetChildValue(xmlSection, "CalculationMethod", "int", MethodEnum.Simple)
        Options.bSolarRadiation = GetChildValue(xmlSection, "SolarRadiation", "boo", False)
        ' A default of Nothing assigned to a Double gives 0. This matches the writer, which leaves
        ' out longitude and the values after it when longitude is 0.
        Options.rLongitude = GetChildValue(xmlSection, "Longitude", "dbl", Nothing)
        Options.rLatitude = GetChildValue(xmlSection, "Latitude", "dbl", Nothing)
        Options.rTimeZone = GetChildValue(xmlSection, "TimeZone", "dbl", Nothing)
        Options.iCloudCover = GetChildValue(xmlSection, "CloudCover", "int", 0)
        Options.rMaximumSolarRadiation = GetChildValue(xmlSection, "MaximumSolarRadiation", "dbl", Nothing)
        Options.bWriteOutputFile = GetChildValue(xmlSection, "WriteOutputFile", "boo", False)


        ' The folder is normalised to end with a backslash so callers can append a file name. An
        ' empty or missing value becomes "\".
        If Not Options.sTemporaryFilesFolder.EndsWith("\") Then Options.sTemporaryFilesFolder = Options.sTemporaryFilesFolder & "\"

        'basemap
        xmlSection = xmlDoc.DocumentElement("BaseMap")

        ' Each section lookup replaces xmlSection, so every block below reads only from its own
        ' element.
        BaseMap.sFile = GetChildValue(xmlSection, "BaseMapFile", "str", String.Empty)
        BaseMap.dScale = GetChildValue(xmlSection, "BaseMapScale", "dbl", -1)
        ' Pixel and unit points default to -1 per coordinate when their elements are missing.
        BaseMap.PointIniPixels.X = GetChildValue(xmlSection, "BaseMapPointIniPixelsX", "int", -1)
        BaseMap.PointIniPixels.Y = GetChildValue(xmlSection, "BaseMapPointIniPixelsY", "int", -1)
        BaseMap.PointFinPixels.X = GetChildValue(xmlSection, "BaseMapPointFinPixelsX", "int", -1)
        BaseMap.PointFinPixels.Y = GetChildValue(xmlSection, "BaseMapPointFinPixelsY", "int", -1)
        BaseMap.PointIniUnits.X = GetChildValue(xmlSection, "BaseMapPointIniUnitsX", "int", -1)
        BaseMap.PointIniUnits.Y = GetChildValue(xmlSection, "BaseMapPointIniUnitsY", "int", -1)
        BaseMap.PointFinUnits.X = GetChildValue(xmlSection, "BaseMapPointFinUnitsX", "int", -1)
        BaseMap.PointFinUnits.Y = GetChildValue(xmlSection, "BaseMapPointFinUnitsY", "int", -1)
        BaseMap.PointStackUnits.X = GetChildValue(xmlSection, "BaseMapPointStackUnitsX", "int", -1)
        BaseMap.PointStackUnits.Y = GetChildValue(xmlSection, "BaseMapPointStackUnitsY", "int", -1)
        BaseMap.PointStackPixels.X = GetChildValue(xmlSection, "BaseMapPointStackPixelsX", "int", -1)
        BaseMap.PointStackPixels.Y = GetChildValue(xmlSection, "BaseMapPointStackPixelsY", "int", -1)
        'values of stackmarker
        BaseMap.StackMarker.bShow = GetChildValue(xmlSection, "BaseMapShowMarker", "boo", False)
        ' "byt" parsing fails for values above 255 or below 0, and the default of 1 is then used.
        BaseMap.StackMarker.iSize = GetChildValue(xmlSection, "BaseMapMarkerSize", "byt", 1)
        BaseMap.StackMarker.cColor.R = GetChildValue(xmlSection, "BaseMapMarkerColor.R", "byt", 0)
        BaseMap.StackMarker.cColor.G = GetChildValue(xmlSection, "BaseMapMarkerColor.G", "byt", 0)
        BaseMap.StackMarker.cColor.B = GetChildValue(xmlSection, "BaseMapMarkerColor.B", "byt", 0)

        ' The map units are read as a Byte with default 0, consistent with the integer text the
        ' writer produces.
        BaseMap.Units = GetChildValue(xmlSection, "BaseMapUnits", "byt", 0)

        BaseMap.bHasWorldFile = GetChildValue(xmlSection, "BaseHasWorldFile", "boo", False)

        ' All six world-file numbers default to 0 when missing.
        BaseMap.WorldFileInfo.rXPixelSize = GetChildValue(xmlSection, "BaseWorldFileXPixelSize", "dbl", 0)
        BaseMap.WorldFileInfo.rYPixelSize = GetChildValue(xmlSection, "BaseWorldFileYPixelSize", "dbl", 0)
        BaseMap.WorldFileInfo.rXRotation = GetChildValue(xmlSection, "BaseWorldFileXRotation", "dbl", 0)
        BaseMap.WorldFileInfo.rYRotation = GetChildValue(xmlSection, "BaseWorldFileYRotation", "dbl", 0)
        BaseMap.WorldFileInfo.rXUL = GetChildValue(xmlSection, "BaseWorldFileXUL", "dbl", 0)
        BaseMap.WorldFileInfo.rYUL = GetChildValue(xmlSection, "BaseWorldFileYUL", "dbl", 0)


        'sizing
        xmlSection = xmlDoc.DocumentElement("Sizing")
        ' The With block assigns straight into the Sizing structure. Each default applies only to
        ' its own missing or unparsable element.
        With Sizing
            .bConstantTransmissivity = GetChildValue(xmlSection, "ConstantTransmissivity", "boo", True)
            .rAirTemperature = GetChildValue(xmlSection, "AirTemperature", "dbl", 293)
            .rDesignWindSpeed = GetChildValue(xmlSection, "DesignWindSpeed", "dbl", 10)
            .rRatioCp = GetChildValue(xmlSection, "RatioCp", "dbl", 1)
            .bFractionFromGasAndDiameter = GetChildValue(xmlSection, "FractionFromGasAndDiameter", "boo", False)
            .rBurnerDiameter = GetChildValue(xmlSection, "BurnerDiameter", "dbl", 0)
            .rCompressibilityFactor = GetChildValue(xmlSection, "CompressibilityFactor", "dbl", 1)
            .rDiameter = GetChildValue(xmlSection, "Diameter", "dbl", 0)
            .rExplosiveLimit = GetChildValue(xmlSection, "ExplosiveLimit", "dbl", 0.02)
            .rFlowRate = GetChildValue(xmlSection, "FlowRate", "dbl", 0)
            .rFractionRadiated = GetChildValue(xmlSection, "FractionRadiated", "dbl", 0.3)
            .rHeatCombustion = GetChildValue(xmlSection, "HeatCombustion", "dbl", 45000)
            .rMachNumber = GetChildValue(xmlSection, "MachNumber", "dbl", 0.2)
            .rMolecularMass = GetChildValue(xmlSection, "MolecularMass", "dbl", 0.2)
            .rPressureTip = GetChildValue(xmlSection, "PressureTip", "dbl", 101.3)
            .rTemperature = GetChildValue(xmlSection, "Temperature", "dbl", 420)
            ' A missing gas name loads as "Select".
            .sFlaredGas = GetChildValue(xmlSection, "FlaredGas", "str", "Select")
        End With

        'thermal impact
        xmlSection = xmlDoc.DocumentElement("ThermalImpact")
        With ThermalImpact
            ' This field is read twice, here and again below. Both reads find the first
            ' ThermalImpactConstantTransmissivity element, so the second assignment repeats the
            ' first.
            .bConstantTransmissivity = GetChildValue(xmlSection, "ThermalImpactConstantTransmissivity", "boo", True)
            .rWindSpeed = GetChildValue(xmlSection, "ThermalImpactWindSpeed", "dbl", 10)
            .rWindDirection = GetChildValue(xmlSection, "ThermalImpactWindDirection", "dbl", 0)
            .rRelativeHumidity = GetChildValue(xmlSection, "ThermalImpactRelativeHumidity", "dbl", 50)
            .rFractionRadiated = GetChildValue(xmlSection, "ThermalImpactFractionRadiated", "dbl", 0.3)
            .bConstantTransmissivity = GetChildValue(xmlSection, "ThermalImpactConstantTransmissivity", "boo", True)
            .iStepsNumber = GetChildValue(xmlSection, "ThermalImpactStepsNumber", "int", 100)
            .rExitSpeed = GetChildValue(xmlSection, "ThermalImpactExitSpeed", "dbl", 0)
            .rInitialDistance = GetChildValue(xmlSection, "ThermalImpactInitialDistance", "dbl", 50)
            .rFlameLength = GetChildValue(xmlSection, "ThermalImpactFlameLength", "dbl", 50)
            .rHeatReleased = GetChildValue(xmlSection, "ThermalImpactHeatReleased", "dbl", 45000)
            .rStackHeight = GetChildValue(xmlSection, "ThermalImpactStackHeight", "dbl", 100)
            .rStep = GetChildValue(xmlSection, "ThermalImpactStep", "dbl", 5)
            .rTransmissivity = GetChildValue(xmlSection, "ThermalImpactTransmissivity", "dbl", 1)
            ' Stack diameter, molecular mass, temperature, air temperature and explosive limit
            ' default to -1 when missing.
            .rStackDiameter = GetChildValue(xmlSection, "ThermalImpactStackDiameter", "dbl", -1)
            .rMolecularMass = GetChildValue(xmlSection, "ThermalImpactMolecularMass", "dbl", -1)
            .rTemperature = GetChildValue(xmlSection, "ThermalImpactFlowingTemperature", "dbl", -1)
            .rAirTemperature = GetChildValue(xmlSection, "ThermalImpactAirTemperature", "dbl", -1)
            .rExplosiveLimit = GetChildValue(xmlSection, "ThermalImpactExplosiveLimit", "dbl", -1)
            .rCalculationHeight = GetChildValue(xmlSection, "ThermalImpactCalculationHeight", "dbl", 0)
        End With

        'acoustic impact
        xmlSection = xmlDoc.DocumentElement("AcousticImpact")
        With AcousticImpact
            .rFlowRate = GetChildValue(xmlSection, "AcousticImpactFlowRate", "dbl", 0)
            .rMolecularMass = GetChildValue(xmlSection, "AcousticImpactMolecularMass", "dbl", 0)
            .rPressureRatio = GetChildValue(xmlSection, "AcousticImpactPressureRatio", "dbl", 0)
            .rRatioCp = GetChildValue(xmlSection, "AcousticImpactRatioCp", "dbl", 1)
            .rStackHeight = GetChildValue(xmlSection, "AcousticImpactStackHeight", "dbl", 1)
            .rTemperature = GetChildValue(xmlSection, "AcousticImpactTemperature", "dbl", 1)
            .rInitialDistance = GetChildValue(xmlSection, "AcousticImpactInitialDistance", "dbl", 30)
            .rStep = GetChildValue(xmlSection, "AcousticImpactStep", "dbl", 5)
            ' Read with "dbl" although the writer stores a whole number. The Double is converted
            ' on assignment to the field.
            .iStepsNumber = GetChildValue(xmlSection, "AcousticImpactStepsNumber", "dbl", 100)
            .rCalculationHeight = GetChildValue(xmlSection, "AcousticImpactCalculationHeight", "dbl", 0)
        End With

        'radiation levels 
        xmlSection = xmlDoc.DocumentElement("RadiationLevels")
        ' The count comes from the RadiationLevels section and defaults to 0 when that section or
        ' its Number element is missing.
        iRadiationLevels = GetChildValue(xmlSection, "Number", "int", 0)

        ' ReDim without Preserve throws away the previous levels, so every level comes from the
        ' file or from a default. A count of 0 gives upper bound -1, which is an empty array, and
        ' the loop below then does not run.
        ReDim RadiationLevels(iRadiationLevels - 1)

        ' The loop is 1-based to match the RadiationLevel_ suffixes, and it stores into index i -
        ' 1. Example: for i = 2 it reads RadiationLevel_2 into RadiationLevels(1).
        For i As Integer = 1 To iRadiationLevels
            'attivi livelli di radiazione
            xmlSection = xmlDoc.DocumentElement("RadiationLevel_" & i.ToString)
            ' A missing RadiationLevel_i element makes xmlSection Nothing, so all fields of that
            ' level take their defaults.
            RadiationLevels(i - 1).Value = GetChildValue(xmlSection, "RadiationValue", "dbl", 0)
            RadiationLevels(i - 1).LineColor.R = GetChildValue(xmlSection, "RadiationLineColor.R", "byt", 0)
            RadiationLevels(i - 1).LineColor.G = GetChildValue(xmlSection, "RadiationLineColor.G", "byt", 0)
            RadiationLevels(i - 1).LineColor.B = GetChildValue(xmlSection, "RadiationLineColor.B", "byt", 0)
            RadiationLevels(i - 1).LineWidth = GetChildValue(xmlSection, "RadiationLineWidth", "byt", 0)
            RadiationLevels(i - 1).Caption = GetChildValue(xmlSection, "RadiationCaption", "str", String.Empty)
            RadiationLevels(i - 1).ShowLabel = GetChildValue(xmlSection, "RadiationShowLabel", "boo", False)
            RadiationLevels(i - 1).Label.sFamily = GetChildValue(xmlSection, "RadiationLabelFontFamily", "str", "Arial")
            RadiationLevels(i - 1).Label.iSize = GetChildValue(xmlSection, "RadiationLabelFontSize", "int", 10)
            ' Label colors are parsed as Integer here, while line colors use Byte.
            RadiationLevels(i - 1).Label.cColor.R = GetChildValue(xmlSection, "RadiationLabelFontColor.R", "int", 0)
            RadiationLevels(i - 1).Label.cColor.G = GetChildValue(xmlSection, "RadiationLabelFontColor.G", "int", 0)
            RadiationLevels(i - 1).Label.cColor.B = GetChildValue(xmlSection, "RadiationLabelFontColor.B", "int", 0)
            RadiationLevels(i - 1).Label.rDirection = GetChildValue(xmlSection, "RadiationLabelDirection", "dbl", 90)

        Next i

        'noise levels
        xmlSection = xmlDoc.DocumentElement("NoiseLevels")
        ' The noise count is read the same way as the radiation count, with default 0.
        iNoiseLevels = GetChildValue(xmlSection, "Number", "int", 0)

        ' An empty array results when the count is 0, and earlier noise levels are discarded.
        ReDim NoiseLevels(iNoiseLevels - 1)

        For i As Integer = 1 To iNoiseLevels
            'attivi livelli di rumore
            xmlSection = xmlDoc.DocumentElement("NoiseLevel_" & i.ToString)
            NoiseLevels(i - 1).Value = GetChildValue(xmlSection, "NoiseValue", "dbl", 0)
            NoiseLevels(i - 1).LineColor.R = GetChildValue(xmlSection, "NoiseLineColor.R", "byt", 0)
            NoiseLevels(i - 1).LineColor.G = GetChildValue(xmlSection, "NoiseLineColor.G", "byt", 0)
            NoiseLevels(i - 1).LineColor.B = GetChildValue(xmlSection, "NoiseLineColor.B", "byt", 0)
            NoiseLevels(i - 1).LineWidth = GetChildValue(xmlSection, "NoiseLineWidth", "byt", 0)
            NoiseLevels(i - 1).Caption = GetChildValue(xmlSection, "NoiseCaption", "str", String.Empty)
            NoiseLevels(i - 1).ShowLabel = GetChildValue(xmlSection, "NoiseShowLabel", "boo", False)
            NoiseLevels(i - 1).Label.sFamily = GetChildValue(xmlSection, "NoiseLabelFontFamily", "str", "Arial")
            NoiseLevels(i - 1).Label.iSize = GetChildValue(xmlSection, "NoiseLabelFontSize", "int", 10)
            NoiseLevels(i - 1).Label.cColor.R = GetChildValue(xmlSection, "NoiseLabelFontColor.R", "int", 0)
            NoiseLevels(i - 1).Label.cColor.G = GetChildValue(xmlSection, "NoiseLabelFontColor.G", "int", 0)
            NoiseLevels(i - 1).Label.cColor.B = GetChildValue(xmlSection, "NoiseLabelFontColor.B", "int", 0)
            NoiseLevels(i - 1).Label.rDirection = GetChildValue(xmlSection, "NoiseLabelDirection", "dbl", 90)

        Next i

        'KML export radiation
        xmlSection = xmlDoc.DocumentElement("KMLExportRadiation")
        With KMLExportRadiation
            .bCentreLonLat = GetChildValue(xmlSection, "KMLExportRadiationCentreLL", "boo", True)
            .iUTMZone = GetChildValue(xmlSection, "KMLExportRadiationUTMZone", "int", -1)
            .bSouthernHemisphere = GetChildValue(xmlSection, "KMLExportRadiationSouthernHemisphere", "boo", False)
            .sFile = GetChildValue(xmlSection, "KMLExportRadiationFile", "str", String.Empty)
            .pCentre.X = GetChildValue(xmlSection, "KMLExportRadiationX", "dbl", -200)
            .pCentre.Y = GetChildValue(xmlSection, "KMLExportRadiationY", "dbl", -200)
            .sLegendTitle = GetChildValue(xmlSection, "KMLExportRadiationLegendTitle", "str", String.Empty)
            ' The radiation writer stores no color, so these three channels always come back as 0.
            .cColor.R = GetChildValue(xmlSection, "KMLExportRadiationColor.R", "byt", 0)
            .cColor.G = GetChildValue(xmlSection, "KMLExportRadiationColor.G", "byt", 0)
            .cColor.B = GetChildValue(xmlSection, "KMLExportRadiationColor.B", "byt", 0)
        End With

        'KML export noise
        xmlSection = xmlDoc.DocumentElement("KMLExportNoise")
        With KMLExportNoise
            .bCentreLonLat = GetChildValue(xmlSection, "KMLExportNoiseCentreLL", "boo", True)
            .iUTMZone = GetChildValue(xmlSection, "KMLExportNoiseUTMZone", "int", -1)
            .bSouthernHemisphere = GetChildValue(xmlSection, "KMLExportNoiseSouthernHemisphere", "boo", False)
            .sFile = GetChildValue(xmlSection, "KMLExportNoiseFile", "str", String.Empty)
            .pCentre.X = GetChildValue(xmlSection, "KMLExportNoiseX", "dbl", -200)
            .pCentre.Y = GetChildValue(xmlSection, "KMLExportNoiseY", "dbl", -200)
            .sLegendTitle = GetChildValue(xmlSection, "KMLExportnoiseLegendTitle", "str", String.Empty)
            ' The noise writer stores no color either, so these channels are also always 0 after
            ' loading.
            .cColor.R = GetChildValue(xmlSection, "KMLExportNoiseColor.R", "byt", 0)
            .cColor.G = GetChildValue(xmlSection, "KMLExportNoiseColor.G", "byt", 0)
            .cColor.B = GetChildValue(xmlSection, "KMLExportNoiseColor.B", "byt", 0)
        End With

        'KML export stack
        xmlSection = xmlDoc.DocumentElement("KMLStackExport")
        With KMLStackExport
            .bCentreLonLat = GetChildValue(xmlSection, "KMLStackExportCentreLL", "boo", True)
            .iUTMZone = GetChildValue(xmlSection, "KMLStackExportUTMZone", "int", -1)
            .bSouthernHemisphere = GetChildValue(xmlSection, "KMLStackExportSouthernHemisphere", "boo", False)
            .sFile = GetChildValue(xmlSection, "KMLStackExportFile", "str", String.Empty)
            .pCentre.X = GetChildValue(xmlSection, "KMLStackExportX", "dbl", -200)
            .pCentre.Y = GetChildValue(xmlSection, "KMLStackExportY", "dbl", -200)
            .sLegendTitle = GetChildValue(xmlSection, "KMLStackExportLegendTitle", "str", String.Empty)
            ' The stack export's color is the one KML color that round-trips through the file.
            .cColor.R = GetChildValue(xmlSection, "KMLStackExportColor.R", "byt", 0)
            .cColor.G = GetChildValue(xmlSection, "KMLStackExportColor.G", "byt", 0)
            .cColor.B = GetChildValue(xmlSection, "KMLStackExportColor.B", "byt", 0)
        End With

        'stream
        xmlSection = xmlDoc.DocumentElement("Stream")
        With Stream
            ' The VOC flag defaults to True, and the destruction efficiency defaults to 98.
            .bUseAP42_VOC = GetChildValue(xmlSection, "StreamUseAP42_VOC", "boo", True)
            .rVOCDestructionEfficiency = GetChildValue(xmlSection, "StreamVOCDestructionEfficiency", "dbl", 98)
            .SmokingType = GetChildValue(xmlSection, "StreamSmokingType", "byt", 0)
            .rMassFlowRate = GetChildValue(xmlSection, "StreamMassFlowRate", "dbl", -1)
            .rExcessAir = GetChildValue(xmlSection, "StreamExcessAir", "dbl", -1)
            .rReferenceO2 = GetChildValue(xmlSection, "StreamReferenceO2", "dbl", -1)
        End With

        'stream composition
        xmlSection = xmlDoc.DocumentElement("StreamComposition")
        ' Only percentages are loaded, keyed by the names already in StreamSubstances. A substance
        ' in the list with no element in the file gets 0, and elements for names not in the list
        ' are ignored.
        For i As Integer = 0 To iStreamSubstances - 1
            StreamSubstances(i).rVolumePercent = GetChildValue(xmlSection, "StreamComposition_" & StreamSubstances(i).sName, "dbl", 0)
        Next

        'air composition
        xmlSection = xmlDoc.DocumentElement("AirComposition")
        ' The air composition is matched by name in the same way, with default 0.
        For i As Integer = 0 To iAirSubstances - 1
            AirSubstances(i).rVolumePercent = GetChildValue(xmlSection, "AirComposition_" & AirSubstances(i).sName, "dbl", 0)
        Next

        ' This is the last section read. Missing stack parameters default to -1.
        xmlSection = xmlDoc.DocumentElement("EffectiveStackParameters")
        EffectiveStackParameters.rStackTemperature = GetChildValue(xmlSection, "EffectiveStackParametersStackTemperature", "dbl", -1)
        EffectiveStackParameters.rStackVelocity = GetChildValue(xmlSection, "EffectiveStackParametersStackVelocity", "dbl", -1)
        EffectiveStackParameters.rAmbientTemperature = GetChildValue(xmlSection, "EffectiveStackParametersAmbientTemperature", "dbl", -1)
        EffectiveStackParameters.rPercentLostRadiating = GetChildValue(xmlSection, "EffectiveStackParametersPercentLostRadiating", "dbl", -1)

        ' Clearing the local variable affects only this function.
        If Not IsNothing(xmlSection) Then xmlSection = Nothing

        ' Saving is enabled only after a successful load reaches this point.
        bEnableSave = True

        Return True

    End Function

    ''' <summary>
    ''' Returns the converted text of the named child of parent_node, or default_value when the
    ''' parent is Nothing, the child is missing, or the conversion throws. Type selects the
    ''' conversion: "str", "int", "byt", "dbl" or "boo". Any other Type string matches no case and
    ''' yields Nothing. The result is an Object, and the caller converts it on assignment.
    ''' </summary>
    Public Function GetChildValue( _
        ByVal parent_node As Xml.XmlNode,
        ByVal child_name As String,
        ByVal Type As String,
        ByVal default_value As Object) As Object
        ' If we fail to find the expected node,
        ' return a default value.
        Dim child_node As Xml.XmlNode = Nothing
        ' Starting from Nothing gives an unrecognised Type a Nothing result instead of the
        ' default.
        GetChildValue = Nothing

        Try
            ' The indexer returns the first child element with that exact, case-sensitive name, or
            ' Nothing. An exception here comes from a Nothing parent_node and leads straight to
            ' the default.
            child_node = parent_node(child_name)
        Catch
            ' This path handles a whole missing section.
            GetChildValue = default_value
            Exit Function
        End Try

        ' We got the child's node. Return its contents.
        Try  'forse parent_node o child_node sono Nothing e si verifica un errore
            ' A missing child leaves child_node as Nothing, so reading InnerText in any case
            ' throws, and the Catch returns the default.
            Select Case Type
                ' Text is returned as is, including an empty string when the element exists but is
                ' empty.
                Case "str"
                    'String
                    GetChildValue = child_node.InnerText
                ' CInt parses in the current culture and rounds. Text such as "abc" throws, and
                ' the default is returned.
                Case "int"
                    'Integer
                    GetChildValue = CInt(child_node.InnerText)
                ' CByte accepts only values from 0 to 255. Example: "300" overflows, so the
                ' caller's default is returned.
                Case "byt"
                    'Byte
                    GetChildValue = CByte(child_node.InnerText)
                ' CDbl uses the current culture's decimal separator, the same one used when the
                ' value was written.
                Case "dbl"
                    'Double
                    GetChildValue = CDbl(child_node.InnerText)
                ' Only the exact text "True" gives True. "true", "1" or an empty element give
                ' False rather than the default, because no exception is raised.
                Case "boo"
                    'Boolean
                    If child_node.InnerText = "True" Then
                        GetChildValue = True
                    Else
                        GetChildValue = False
                    End If
            End Select
        Catch
            ' This catches conversion failures and a missing child alike, so callers cannot tell
            ' them apart.
            GetChildValue = default_value
        End Try
    End Function

    ''' <summary>
    ''' Puts the XML declaration first in the document.
    ''' </summary>
    Private Sub AddXmlDeclaration(ByVal xml_document As XmlDocument, ByVal version As String, _
                                  ByVal encoding As String, ByVal standalone As String)
        ' When the document is empty, FirstChild is Nothing, and InsertBefore with a Nothing
        ' reference appends the node, which still makes it the first node.
        xml_document.InsertBefore(xml_document.CreateXmlDeclaration(version, encoding, standalone), _
                                  xml_document.FirstChild)
    End Sub

    ''' <summary>
    ''' Appends to parent a line break followed by indent spaces.
    ''' </summary>
    Private Sub AddXmlNewLine(ByVal xml_document As XmlDocument, ByVal parent As XmlNode, ByVal indent As Integer)
        ' Example: indent 8 appends a whitespace node holding CRLF followed by eight spaces.
        ' Indent 0 appends only the CRLF.
        parent.AppendChild(xml_document.CreateWhitespace(vbCrLf & New String(" "c, indent)))
    End Sub

    ''' <summary>
    ''' Creates the element, appends it to parent and returns it.
    ''' </summary>
    Private Function AddXmlElement(ByVal xml_document As XmlDocument, ByVal parent As XmlNode, _
                                   ByVal name As String) As XmlElement
        ' The element is created without a namespace, so its name is exactly the string given.
        ' CreateElement throws for a name that is not a legal XML name.
        Dim xmlElement As XmlElement = xml_document.CreateElement(name)
        ' Elements are appended after any existing children, so the order of calls in the writers
        ' is the order in the file.
        parent.AppendChild(xmlElement)
        Return xmlElement
    End Function

    Private Sub AddXmlAttribute(ByVal xml_document As XmlDocument, ByVal element As XmlElement, _
                                ByVal name As String, ByVal value As String)
        ' SetAttribute replaces an existing attribute of the same name instead of adding a second
        ' one.
        element.SetAttribute(name, value)
    End Sub

End Module
