''' <summary>
''' Holds the program's English interface text as string constants that forms read by name.
''' CellProps uses the cell-property and soil-value entries in the Case Else branch of its
''' SetLanguage, so English is the text shown for any language value other than Greek or Turkish.
''' </summary>
Module English
    Public Const engFile As String = "File"
    Public Const engOpen As String = "Open"
    Public Const engSave As String = "Save"
    Public Const engSaveAs As String = "Save As..."
    Public Const engExit As String = "Exit"
    Public Const engTools As String = "Tools"
    Public Const engOptions As String = "Options"
    Public Const engClearGrid As String = "Clear Grid"
    Public Const eng3DView As String = "3D View"
    Public Const engReplay As String = "Replay"

    Public Const engView As String = "View"
    Public Const eng2DContour As String = "2D Contour"
    Public Const eng2DGrid As String = "Grid"
    ''' <summary>
    ''' Upper-case forms of the two view names, kept as separate constants from the mixed-case menu
    ''' captions above them.
    ''' </summary>
    Public Const eng2DContourU As String = "2D CONTOUR"
    Public Const eng2DGridU As String = "GRID"

    Public Const engGreek As String = "Greek"
    Public Const engEnglish As String = "English"
    Public Const engTurkish As String = "Turkish"

    Public Const engHelp As String = "Help"
    Public Const engHelp2D As String = "2D Contour"
    Public Const engHelp3D As String = "3D Contour"
    Public Const engAbout As String = "About"

    Public Const engShowGrid As String = "Grid Lines"
    Public Const engShowNumbers As String = "Data"
    Public Const engCurrentReading As String = "Soil Data"
    Public Const engAbs As String = "Absolute"
    Public Const engMin As String = "Min"
    Public Const engMax As String = "Max"
    Public Const engScaledData As String = "Scaled Data"
    Public Const engInverter As String = "Invert"

    Public Const engNoExmHw As String = "NO EXAMINER HARDWARE DETECTED."
    ''' <summary>
    ''' Leading and trailing spaces let this be joined between two other pieces of text without
    ''' extra separators.
    ''' </summary>
    Public Const engHwConn As String = " CONNECTED ON PORT "
    Public Const engHwDiscon As String = "EXAMINER HARDWARE DISCONNECTED."

    Public Const engBtnStart As String = "Start"
    Public Const engBtnStop As String = "Stop"
    Public Const engBtnCapture As String = "Capture"
    ''' <summary>
    ''' Caption for the Start button variant that carries the x10 suffix; the x4 variant follows.
    ''' </summary>
    Public Const engBtnStartx10 As String = "Start x10"
    Public Const engBtnStartx4 As String = "Start x4"
    Public Const engSweep As String = "SWEEP"
    Public Const engPoint As String = "POINT"

    Public Const engExaminerOptions As String = "EXAMINER Options"
    Public Const engGridSetup As String = "Grid Setup"
    Public Const engSelectGridSize As String = "Select Grid Size:"
    Public Const engSweeps As String = "Sweeps"
    Public Const engPoints As String = "Points"
    Public Const engClickImage As String = "Click image to change sweep direction:"
    Public Const engSelectData As String = "Select data collection mode:"
    Public Const engManual As String = "Manual"
    Public Const engAuto As String = "Auto"
    ''' <summary>
    ''' A third option for the data collection mode, listed after Manual and Auto.
    ''' </summary>
    Public Const eng22ProbesAuto As String = "22 Probes Auto"
    Public Const engInterval As String = "Interval (Sec)"
    Public Const engOk As String = "OK"
    Public Const engCancel As String = "Cancel"
    Public Const engShowSplash As String = "Show Splash"
    Public Const engColorScheme As String = "Color Scheme (Click to Select):"
    Public Const engAutoscaleData As String = "Auto Scale Data to full color range"

    Public Const engExHwSetup As String = "EXAMINER Hardware Setup"
    Public Const engSelOpAmpGain As String = "Select OpAmp Gain:"
    Public Const engSetGain As String = "Set Gain"
    Public Const engSelExMode As String = "Select EXAMINER mode:"
    Public Const engSetMode As String = "Set Mode"
    Public Const engProbes As String = "Probes"
    Public Const engMagnet As String = "Magnet"
    Public Const engGetCurrReading As String = "Get Current Reading:"
    Public Const engRead As String = "Read"
    Public Const engLedOn As String = "LED On"
    Public Const engBlinkLed As String = "Blink LED"
    Public Const engLedOff As String = "LED Off"
    Public Const engSpacing As String = "Spacing between transmitter and receiver"

    Public Const engErrorSettingMode As String = "Error Setting mode."
    Public Const engErrorSettingGain As String = "Error Setting gain."
    Public Const engErrorReading As String = "Error reading from EXAMINER."
    Public Const engCheckHw As String = "make sure EXAMINER hardware is connected and try again."

    ''' <summary>
    ''' These six constants are the English captions that CellProps assigns to its title bar and
    ''' labels in the Case Else branch of SetLanguage.
    ''' </summary>
    Public Const engCellProperties As String = "Cell Properties"
    Public Const engGridCoord As String = "Grid Coordinate:"
    ''' <summary>
    ''' Shown under the coordinate label and matches the order of the "sweep,point" text that
    ''' CellProps builds.
    ''' </summary>
    Public Const engSweepPoint As String = "(Sweep/Point)"
    Public Const engSoilData As String = "Soil Data:"
    Public Const engSoilDataScaled As String = "Soil Data Scaled:"
    Public Const engTargetDepth As String = "Target Depth:"

    Public Const engNoDataInSelRange As String = "There is no data in the selected range"

    Public Const engExam3DPlot As String = "EXAMINER 3D Plot"
    Public Const engSurfPolyBorder As String = "Surface Polygon borders"
    Public Const engREFRESH As String = "REFRESH"
    Public Const engPRINT As String = "PRINT"
    Public Const engEXDATA As String = "EXAMINER DATA"
    Public Const eng_POINTS As String = "POINTS"
    Public Const engSWEEPLINES As String = "SWEEP LINES"

    Public Const engErrorCheckExHw As String = "Make sure EXAMINER hardware is connected and try again."
    Public Const engErrorSettingMagModeGain As String = "Error setting gain for Magnet mode to 1."
    Public Const engSelModeAndRetry As String = "Select a mode and try again."
    Public Const engSelGainAndRetry As String = "Select a gain from the list above and try again."
    Public Const engAlreadyRunning As String = "EXAMINER is already running!"
    ''' <summary>
    ''' The range quoted here matches the -1024 to 1024 bounds that btnOK_Click in CellProps checks
    ''' before it accepts a soil value.
    ''' </summary>
    Public Const engEnterSoilDataValue As String = "Please enter a soil data value in the range (-1024 to 1024)."
    ''' <summary>
    ''' CellProps puts this line first and the range prompt above second, joined by a line break, in
    ''' one warning box.
    ''' </summary>
    Public Const engInvalidSoilDataValue As String = "Invalid soil data value."
    Public Const engNoReplayUndefinedData As String = "Replay will not work with undefined data."
    Public Const engUndefinedDataInGrid As String = "There is undefined data in the grid."
    Public Const engEnterIntVal As String = "Please enter an integer value."
    Public Const engCorrection As String = "Correction"
    Public Const engInvalidCorrection As String = "Invalid correction value."
    Public Const engErrorSaving As String = "Error saving data to"
    Public Const engErrorPlotting As String = "Error plotting data from file."
    Public Const engInvalidRowOfData As String = "Invalid row of data detected."
    Public Const engReadingFileProps As String = "Reading file properties."
    Public Const engNumberOfRowsOrColsInvalid As String = "The number of rows or cols in the file is invalid."
    Public Const engInvalidMode As String = "Invalid Mode."
    Public Const engInvalidGain As String = "Invalid Gain."
    Public Const engFileReadError As String = "EXAMINER data file read error."
    Public Const engInvalidDataFile As String = "The file does not appear to be a valid EXAMINER data file."
    ''' <summary>
    ''' The trailing space allows a file name to be appended directly after it.
    ''' </summary>
    Public Const engSaveChangesTo As String = "Save changes to "
    Public Const engInvalidFileName As String = "Invalid file name."
    Public Const engErrorReadingFile As String = "Error reading file."

    ''' <summary>
    ''' These three sentences belong together and form one message in the order numbered.
    ''' </summary>
    Public Const engOldFileVer1 As String = "This file was created with an earlier version of EXAMINER."
    Public Const engOldFileVer2 As String = "It will be displayed using the current EXAMINER settings."
    Public Const engOldFileVer3 As String = "The next time you save the file, it will be saved with the current EXAMINER settings in the new file format."

    ''' <summary>
    ''' CellProps joins the two formatted depths with this separator and then appends the unit
    ''' below, producing text such as "0.50 to 2.00 meters"; both keep their leading space for that
    ''' reason.
    ''' </summary>
    Public Const engDepthRangeTo As String = " to "
    Public Const engDepthRangeMeters As String = " meters"

End Module
