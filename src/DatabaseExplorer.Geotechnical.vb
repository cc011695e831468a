' Adds menu handlers to the database explorer form for setting up a geotechnical logging table and
' for two folder utilities. The geotechnical handler creates an interval table, adds a fixed set
' of columns, and stores each column name in a form-level variable and in the database definition
' INI file. It then seeds lookup codes for the coded text columns and refreshes the tree. The
' folder utilities share FolderBrowserDialog1: one copies a chosen source folder to a chosen
' destination, and the other builds a project/borehole folder tree from the borehole table.
' MouseEnter handlers show a named help topic for their menu items.
Imports System.IO

Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

#Region "Geotech"

    ''' <summary>
    ''' Each step depends on the one before it: the table must exist before AddField can add
    ''' columns, and every column must exist before its name is saved as the configured field.
    ''' </summary>
    Private Sub tsGeotechnicalTable_Click(sender As Object, e As EventArgs) Handles tsGeotechnicalTable.Click

        Dim strGeotechTable As String, myGeotechIni As IniFile

        ' InputBox returns an empty string both for Cancel and for an empty entry, so either one
        ' stops here before anything is written.
        strGeotechTable = InputBox("Enter the new geotechnical table name", , "GeotechLog")
        If strGeotechTable = "" Then Exit Sub

        ' Every setting below goes to the definition file that is current now (CurrentDBDefFile),
        ' so the new table's settings belong to the open database definition.
        myGeotechIni = New IniFile(CurrentDBDefFile)
        ' The Autotranslate entry is keyed by the new table name and set to "False" before the
        ' table is created, so it is written even if table creation later fails.
        myGeotechIni.WriteString("Autotranslate", strGeotechTable, "False")

        CreateIntervalTable(strGeotechTable)
        ' The form-level GeoTechTable is switched to the new name only after CreateIntervalTable
        ' returns. The Database section of the INI then records the same value so it can be read
        ' back later.
        GeoTechTable = strGeotechTable
        myGeotechIni.WriteString("Database", "GeoTechTable", strGeotechTable)

        'Total core recovered
        AddField(strGeotechTable, "TotalCoreRecovered", "DOUBLE", True)
        ' The same pattern repeats for each column: add it with AddField, put its literal name in
        ' the matching form-level variable, and persist that variable under a Database key.
        ' Renaming a column means changing the AddField literal and the assignment together, or
        ' the stored name will point at a column that does not exist.
        GeoTechTCRField = "TotalCoreRecovered"
        myGeotechIni.WriteString("Database", "GeoTechTCRField", GeoTechTCRField)
        'Loss/Gain
        AddField(strGeotechTable, "CoreLossGain", "DOUBLE", True)
        ' CoreLossGain is a DOUBLE, so a loss or gain is held as one signed number rather than as
        ' text.
        GeoTechCoreLossGainField = "CoreLossGain"
        myGeotechIni.WriteString("Database", "GeoTechCoreLossGainField", GeoTechCoreLossGainField)
        'RQD
        AddField(strGeotechTable, "RQDm", "DOUBLE", True)
        GeoTechRQDField = "RQDm"
        myGeotechIni.WriteString("Database", "GeoTechRQDField", GeoTechRQDField)
        'Rock Type
        AddField(strGeotechTable, "RockType", "VARCHAR", True)
        ' RockType is free VARCHAR text. No shortcut codes are seeded for it below, unlike
        ' Weathering, Alteration and Strength.
        GeoTechRockTypeField = "RockType"
        myGeotechIni.WriteString("Database", "GeoTechRockTypeField", GeoTechRockTypeField)
        'Weathering
        AddField(strGeotechTable, "Weathering", "VARCHAR", True)
        GeoTechWeatheringField = "Weathering"
        myGeotechIni.WriteString("Database", "GeoTechWeatheringField", GeoTechWeatheringField)
        'Alteration
        AddField(strGeotechTable, "Alteration", "VARCHAR", True)
        GeoTechAlterationField = "Alteration"
        myGeotechIni.WriteString("Database", "GeoTechAlterationField", GeoTechAlterationField)
        'Strength
        AddField(strGeotechTable, "Strength", "VARCHAR", True)
        GeoTechStrengthField = "Strength"
        myGeotechIni.WriteString("Database", "GeoTechStrengthField", GeoTechStrengthField)
        '# defects
        AddField(strGeotechTable, "NoOfDefects", "DOUBLE", True)
        ' NoOfDefects is numeric (DOUBLE), while NoOfDefectSets below is VARCHAR. The text type is
        ' what lets set codes such as "1+R" or "Broken/crushed" be stored.
        GeoTechNoOfDefectsField = "NoOfDefects"
        myGeotechIni.WriteString("Database", "GeoTechNoOfDefectsField", GeoTechNoOfDefectsField)
        'Number of defect sets
        AddField(strGeotechTable, "NoOfDefectSets", "VARCHAR", True)
        GeoTechNoOfDefectSetsField = "NoOfDefectSets"
        myGeotechIni.WriteString("Database", "GeoTechNoOfDefectSetsField", GeoTechNoOfDefectSetsField)
        'Defect Type
        AddField(strGeotechTable, "DefectType", "VARCHAR", True)
        GeoTechDefectTypeField = "DefectType"
        myGeotechIni.WriteString("Database", "GeoTechDefectTypeField", GeoTechDefectTypeField)
        'Fracture roughness
        AddField(strGeotechTable, "Frac_Roughness", "VARCHAR", True)
        GeoTechF_RoughnessField = "Frac_Roughness"
        myGeotechIni.WriteString("Database", "GeoTechF_RoughnessField", GeoTechF_RoughnessField)
        'Fracture infill
        AddField(strGeotechTable, "Frac_InfillType", "VARCHAR", True)
        GeoTechF_InfillTypeField = "Frac_InfillType"
        myGeotechIni.WriteString("Database", "GeoTechF_InfillTypeField", GeoTechF_InfillTypeField)
        'Fracture infill thickness
        AddField(strGeotechTable, "Frac_InfillThickness", "VARCHAR", True)
        GeoTechF_InfillThicknessField = "Frac_InfillThickness"
        myGeotechIni.WriteString("Database", "GeoTechF_InfillThicknessField", GeoTechF_InfillThicknessField)
        'Fracture weathering
        AddField(strGeotechTable, "Frac_Weathering", "VARCHAR", True)
        GeoTechF_WeatheringField = "Frac_Weathering"
        ' The INI key written here is GeoTechF_Weatherind, which does not match the variable name.
        ' Anything reading this setting back has to use this exact key.
        myGeotechIni.WriteString("Database", "GeoTechF_Weatherind", GeoTechF_WeatheringField)
        'Comments
        AddField(strGeotechTable, "Comments", "VARCHAR", True, True)
        'Recovery
        AddField(strGeotechTable, "CoreRecPerc", "DOUBLE", True)
        ' The Comments column added just above is the only one that gets no form-level variable
        ' and no INI entry. It is also the only one created with an extra True argument.
        GeoTechCoreRecPercField = "CoreRecPerc"
        myGeotechIni.WriteString("Database", "GeoTechCoreRecPercField", GeoTechCoreRecPercField)
        'RQD Percent
        AddField(strGeotechTable, "RQDPerc", "DOUBLE", True)
        GeoTechRQDPercField = "RQDPerc"
        myGeotechIni.WriteString("Database", "GeoTechRQDPercField", GeoTechRQDPercField)
        'SigH/SigV
        AddField(strGeotechTable, "SigHSigV", "DOUBLE", True)
        GeoTechSigHSigVField = "SigHSigV"
        myGeotechIni.WriteString("Database", "GeoTechSigHSigVField", GeoTechSigHSigVField)
        'Jw
        AddField(strGeotechTable, "Jw", "DOUBLE", True)
        GeoTechJwField = "Jw"
        myGeotechIni.WriteString("Database", "GeoTechJwField", GeoTechJwField)
        'SRF
        AddField(strGeotechTable, "SRF", "DOUBLE", True)
        GeoTechSRFField = "SRF"
        myGeotechIni.WriteString("Database", "GeoTechSRFField", GeoTechSRFField)
        'Jr
        AddField(strGeotechTable, "Jr", "DOUBLE", True)
        GeoTechJrField = "Jr"
        myGeotechIni.WriteString("Database", "GeoTechJrField", GeoTechJrField)
        'Ja
        AddField(strGeotechTable, "Ja", "DOUBLE", True)
        GeoTechJaField = "Ja"
        myGeotechIni.WriteString("Database", "GeoTechJaField", GeoTechJaField)
        'Jn
        AddField(strGeotechTable, "Jn", "DOUBLE", True)
        GeoTechJnField = "Jn"
        myGeotechIni.WriteString("Database", "GeoTechJnField", GeoTechJnField)
        'Q
        AddField(strGeotechTable, "Q", "DOUBLE", True)
        ' Q and BartonQ are two separate DOUBLE columns with separate variables and keys. Q_Class,
        ' added next, is text.
        GeoTechQ_Field = "Q"
        myGeotechIni.WriteString("Database", "GeoTechQ_Field", GeoTechQ_Field)
        'Barton's Q
        AddField(strGeotechTable, "BartonQ", "DOUBLE", True)
        GeoTechBartonQ_Field = "BartonQ"
        myGeotechIni.WriteString("Database", "GeoTechBartonQ_Field", GeoTechBartonQ_Field)
        'Q class
        AddField(strGeotechTable, "Q_Class", "VARCHAR", True)
        GeoTechQClass_Field = "Q_Class"
        myGeotechIni.WriteString("Database", "GeoTechQClass_Field", GeoTechQClass_Field)
        'A1 Angle
        AddField(strGeotechTable, "A1", "DOUBLE", True)
        ' A1 to A5 and E1 to E5 are ten parallel DOUBLE columns, each with its own variable and
        ' key, following the angle and elevation comments above them.
        GeoTechA1Field = "A1"
        myGeotechIni.WriteString("Database", "GeoTechA1Field", GeoTechA1Field)
        'A2 Angle
        AddField(strGeotechTable, "A2", "DOUBLE", True)
        GeoTechA2Field = "A2"
        myGeotechIni.WriteString("Database", "GeoTechA2Field", GeoTechA2Field)
        'A3 Angle
        AddField(strGeotechTable, "A3", "DOUBLE", True)
        GeoTechA3Field = "A3"
        myGeotechIni.WriteString("Database", "GeoTechA3Field", GeoTechA3Field)
        'A4 Angle
        AddField(strGeotechTable, "A4", "DOUBLE", True)
        GeoTechA4Field = "A4"
        myGeotechIni.WriteString("Database", "GeoTechA4Field", GeoTechA4Field)
        'A5 Angle
        AddField(strGeotechTable, "A5", "DOUBLE", True)
        GeoTechA5Field = "A5"
        myGeotechIni.WriteString("Database", "GeoTechA5Field", GeoTechA5Field)
        'E1 Elevation
        AddField(strGeotechTable, "E1", "DOUBLE", True)
        GeoTechE1Field = "E1"
        myGeotechIni.WriteString("Database", "GeoTechE1Field", GeoTechE1Field)
        'E2 Elevation
        AddField(strGeotechTable, "E2", "DOUBLE", True)
        GeoTechE2Field = "E2"
        myGeotechIni.WriteString("Database", "GeoTechE2Field", GeoTechE2Field)
        'E3 Elevation
        AddField(strGeotechTable, "E3", "DOUBLE", True)
        GeoTechE3Field = "E3"
        myGeotechIni.WriteString("Database", "GeoTechE3Field", GeoTechE3Field)
        'E4 Elevation
        AddField(strGeotechTable, "E4", "DOUBLE", True)
        GeoTechE4Field = "E4"
        myGeotechIni.WriteString("Database", "GeoTechE4Field", GeoTechE4Field)
        'E5 Elevation
        AddField(strGeotechTable, "E5", "DOUBLE", True)
        GeoTechE5Field = "E5"
        myGeotechIni.WriteString("Database", "GeoTechE5Field", GeoTechE5Field)
        'RMR
        AddField(strGeotechTable, "RMR", "DOUBLE", True)
        ' RMR and GSI are numeric, while RMR_Class is text, following the same value-plus-class
        ' split used for Q and Q_Class.
        GeoTechRMR_Field = "RMR"
        myGeotechIni.WriteString("Database", "GeoTechRMR_Field", GeoTechRMR_Field)
        'GSI
        AddField(strGeotechTable, "GSI", "DOUBLE", True)
        GeoTechGSI_Field = "GSI"
        myGeotechIni.WriteString("Database", "GeoTechGSI_Field", GeoTechGSI_Field)
        'RMR Class
        AddField(strGeotechTable, "RMR_Class", "VARCHAR", True)
        GeoTechRMRClass_Field = "RMR_Class"
        myGeotechIni.WriteString("Database", "GeoTechRMRClass_Field", GeoTechRMRClass_Field)


        'Add some default predefined shortcodes for the coded fields
        'Weathering
        AddShortcutCode("Weathering", "FR", "Fresh Rock")
        ' Shortcut codes are registered against a column name only, not the table name. The same
        ' code can therefore appear under several columns; for example, FR is added for both
        ' Weathering and Frac_Weathering.
        AddShortcutCode("Weathering", "SW", "Slightly weathered")
        AddShortcutCode("Weathering", "MW", "Moderately weathered")
        AddShortcutCode("Weathering", "HW", "Highly weathered")
        AddShortcutCode("Weathering", "CW", "Completely weathered")
        AddShortcutCode("Weathering", "RS", "Residual soil")

        'Alteration
        AddShortcutCode("Alteration", "QZ", "Quartz")
        ' Many Alteration codes repeat word for word in Frac_InfillType below (QZ, PY, AP, FL, CC
        ' and others). Each column gets its own registration call, so changing one list does not
        ' change the other.
        AddShortcutCode("Alteration", "PY", "Pyrite")
        AddShortcutCode("Alteration", "AP", "Apatite")
        AddShortcutCode("Alteration", "FL", "Flourite")
        AddShortcutCode("Alteration", "CC", "Carbonate / Calcite")
        AddShortcutCode("Alteration", "FE", "Iron oxide")
        AddShortcutCode("Alteration", "CB", "Carbonate")
        AddShortcutCode("Alteration", "GR", "Graphite")
        AddShortcutCode("Alteration", "SE", "Sericite")
        AddShortcutCode("Alteration", "CH", "Chlorite")
        AddShortcutCode("Alteration", "BO", "Biotite")
        AddShortcutCode("Alteration", "GT", "Gouge - thick")
        AddShortcutCode("Alteration", "CY", "Clay")
        AddShortcutCode("Alteration", "GY", "Gypsum")
        AddShortcutCode("Alteration", "SC", "Soft - Coarse grained")
        AddShortcutCode("Alteration", "GN", "Gouge - thin")
        AddShortcutCode("Alteration", "SF", "Soft - Fine Grained")
        AddShortcutCode("Alteration", "TA", "talc")
        AddShortcutCode("Alteration", "SS", "Sand / Silt")
        AddShortcutCode("Alteration", "DO", "Dolomite")

        'Strength
        AddShortcutCode("Strength", "S0", "Very Soft Soil")
        ' Strength codes come in two series: S0 to S4 for soil grades and R0 to R6 for rock
        ' grades, giving twelve entries.
        AddShortcutCode("Strength", "S1", "Soft Soil")
        AddShortcutCode("Strength", "S2", "Firm Soil")
        AddShortcutCode("Strength", "S3", "Stiff Soil")
        AddShortcutCode("Strength", "S4", "Very Stiff Soil")
        AddShortcutCode("Strength", "R0", "Extremely Weak Rock")
        AddShortcutCode("Strength", "R1", "Very Weak Rock")
        AddShortcutCode("Strength", "R2", "Weak Rock")
        AddShortcutCode("Strength", "R3", "Moderately Strong Rock")
        AddShortcutCode("Strength", "R4", "Strong Rock")
        AddShortcutCode("Strength", "R5", "Very Strong Rock")
        AddShortcutCode("Strength", "R6", "Extremely Strong Rock")

        'Defect sets
        AddShortcutCode("NoOfDefectSets", "0", "Default")
        ' Codes here are not limited to short tokens. Values such as "1+R", "Broken/crushed" and
        ' "Altered zone" are passed as codes, and the VARCHAR column type lets them be stored.
        AddShortcutCode("NoOfDefectSets", "R", "Random")
        AddShortcutCode("NoOfDefectSets", "1", "One Set")
        AddShortcutCode("NoOfDefectSets", "1+R", "One Set Plus Random")
        AddShortcutCode("NoOfDefectSets", "2", "Two Sets")
        AddShortcutCode("NoOfDefectSets", "2+R", "Two Sets Plus Random")
        AddShortcutCode("NoOfDefectSets", "3", "Three Sets")
        AddShortcutCode("NoOfDefectSets", "3+R", "Three Sets Plus Random")
        AddShortcutCode("NoOfDefectSets", "4", "Four Sets")
        AddShortcutCode("NoOfDefectSets", "Broken/crushed", "Broken Zone")
        AddShortcutCode("NoOfDefectSets", "Altered zone", "Altered Zone")

        'Defect Type
        AddShortcutCode("DefectType", "JN", "Joint")
        ' FL is also registered for Alteration with a different meaning. Which meaning applies
        ' depends on the column name passed as the first argument.
        AddShortcutCode("DefectType", "BG", "Bedding")
        AddShortcutCode("DefectType", "VN", "Vein")
        AddShortcutCode("DefectType", "GTC", "Geotechnical contact")
        AddShortcutCode("DefectType", "GC", "Geologycal contact")
        AddShortcutCode("DefectType", "FL", "Foliation")
        AddShortcutCode("DefectType", "LN", "Lineation")
        AddShortcutCode("DefectType", "SH", "Shear Zone")
        AddShortcutCode("DefectType", "MF", "Minor Fault")
        AddShortcutCode("DefectType", "F", "Fault (Mojor)")
        AddShortcutCode("DefectType", "FD", "Fold")
        AddShortcutCode("DefectType", "AZ", "Alterated Zone")
        AddShortcutCode("DefectType", "BZ", "Broken Zone")
        AddShortcutCode("DefectType", "FB", "Fragments boundaries")

        'Fracture roughness
        AddShortcutCode("Frac_Roughness", "0", "Default")
        ' Like NoOfDefectSets, this list starts with a "0" code labelled Default.
        AddShortcutCode("Frac_Roughness", "PP", "Planar Polished/Slickensided")
        AddShortcutCode("Frac_Roughness", "PS", "Planar Smooth")
        AddShortcutCode("Frac_Roughness", "PR", "Planar Rough")
        AddShortcutCode("Frac_Roughness", "UP", "Undulating Polished/Slickensided")
        AddShortcutCode("Frac_Roughness", "US", "Undulating Smooth")
        AddShortcutCode("Frac_Roughness", "UR", "Undulating Rough")
        AddShortcutCode("Frac_Roughness", "SP", "Stepped Polished/Slickensided")
        AddShortcutCode("Frac_Roughness", "SS", "Stepped Smooth")
        AddShortcutCode("Frac_Roughness", "SI", "Stepped Irregular")

        'Fracture infill
        AddShortcutCode("Frac_InfillType", "NN", "No infill")
        ' This is the longest list, at 28 codes. Most of it repeats the Alteration codes, plus
        ' extra entries such as NN, ZH, ZM, ZS, BX, BCX, HD, HF and TUFF.
        AddShortcutCode("Frac_InfillType", "ZH", "Unknown - Hard")
        AddShortcutCode("Frac_InfillType", "BX", "Brecciated")
        AddShortcutCode("Frac_InfillType", "QZ", "Quartz")
        AddShortcutCode("Frac_InfillType", "PY", "Pyrite")
        AddShortcutCode("Frac_InfillType", "BCX", "Breccia ")
        AddShortcutCode("Frac_InfillType", "HD", "Hard")
        AddShortcutCode("Frac_InfillType", "HF", "High Friction - Hard")
        AddShortcutCode("Frac_InfillType", "AP", "Apatite")
        AddShortcutCode("Frac_InfillType", "FL", "Flourite")
        AddShortcutCode("Frac_InfillType", "CC", "Carbonate / Calcite")
        AddShortcutCode("Frac_InfillType", "ZM", "Unknown - Medium")
        AddShortcutCode("Frac_InfillType", "FE", "Iron oxide")
        AddShortcutCode("Frac_InfillType", "CB", "Carbonate")
        AddShortcutCode("Frac_InfillType", "GR", "Graphite")
        AddShortcutCode("Frac_InfillType", "SE", "Sericite")
        AddShortcutCode("Frac_InfillType", "CH", "Chlorite")
        AddShortcutCode("Frac_InfillType", "BO", "Biotite")
        AddShortcutCode("Frac_InfillType", "ZS", "Unkown - Soft")
        AddShortcutCode("Frac_InfillType", "TUFF", "Tuffaceous")
        AddShortcutCode("Frac_InfillType", "GT", "Gouge - thick")
        AddShortcutCode("Frac_InfillType", "CY", "Clay")
        AddShortcutCode("Frac_InfillType", "GY", "Gypsum")
        AddShortcutCode("Frac_InfillType", "SC", "Soft - Coarse grained")
        AddShortcutCode("Frac_InfillType", "GN", "Gouge - thin")
        AddShortcutCode("Frac_InfillType", "SF", "Soft - Fine Grained")
        AddShortcutCode("Frac_InfillType", "TA", "talc")
        AddShortcutCode("Frac_InfillType", "SS", "Sand / Silt")

        'Fracture weathering
        AddShortcutCode("Frac_Weathering", "FR", "Fresh")
        ' The code letters match the Weathering list above (FR, SW, MW, HW, CW, RS), but they are
        ' registered separately for the fracture weathering column.
        AddShortcutCode("Frac_Weathering", "SW", "Slightly Weathered")
        AddShortcutCode("Frac_Weathering", "MW", "Moderately Weathered")
        AddShortcutCode("Frac_Weathering", "HW", "Highly Weathered")
        AddShortcutCode("Frac_Weathering", "CW", "Completely weathered")
        AddShortcutCode("Frac_Weathering", "RS", "Residual Soil")

        ' Refreshing only after all columns and codes are added means the tree shows the finished
        ' table.
        RefreshTreeView()
    End Sub

#End Region

#Region "Utils"

    ''' <summary>
    ''' The same FolderBrowserDialog1 instance is used for both prompts. Cancelling either prompt
    ''' returns before BackupFolders is called, so nothing is copied.
    ''' </summary>
    Private Sub FolderBackupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FolderBackupToolStripMenuItem.Click
        Dim strSource, strDest As String

        ' The source must be an existing folder, so the new-folder button is hidden for the first
        ' prompt.
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.Description = "Select the folder to be backed up"
        If FolderBrowserDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        strSource = FolderBrowserDialog1.SelectedPath
        ' Reset clears the first selection and settings before the destination prompt. The
        ' new-folder button is then turned back on so a fresh destination can be created. These
        ' settings stay on the shared dialog afterwards and carry into the folder-structure
        ' command.
        FolderBrowserDialog1.Reset()

        FolderBrowserDialog1.ShowNewFolderButton = True
        FolderBrowserDialog1.Description = "Select the destination folder"
        If FolderBrowserDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        strDest = FolderBrowserDialog1.SelectedPath

        ' Both paths are passed exactly as the dialog returned them. The two selections are not
        ' compared with each other.
        BackupFolders(strSource, strDest)
    End Sub

    Private Sub FolderBackupToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles FolderBackupToolStripMenuItem.MouseEnter
        ' The topic string must match a help entry by name. The same pattern is used by the other
        ' MouseEnter handlers below.
        ShowHelpTopic("Folder Backup")
    End Sub

    ''' <summary>
    ''' Builds root\Project\Borehole folders for each borehole row, plus optional named subfolders
    ''' inside each one. For example, project P1, borehole BH01 and subfolder Logs produce
    ''' root\P1\BH01\Logs.
    ''' </summary>
    Private Sub CreateFolderStructureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateFolderStructureToolStripMenuItem.Click
        Dim query As String, strSelProject As String, strRootFolder As String, strSubFolders As List(Of String), myJobFolder As DirectoryInfo
        Dim strSub As String, myDiaList As diaBasicList, strFullName As String
        Dim myconn As MyDBConnection

        'Get the project to process
        Dim myselproject As New diaSelectProject
        myselproject.Prompt = "Select Project to Process :"
        ' With WildCard on, the dialog can return "*". That value is handled below as "every
        ' project".
        myselproject.WildCard = True
        myselproject.ShowDialog()
        strSelProject = myselproject.Project

        ' An empty project value covers both a cancelled dialog and no selection, and it stops
        ' before any folder prompt appears.
        If strSelProject = "" Then
            MsgBox("No Project Selected", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' Only Description is set here. Other settings such as SelectedPath and the new-folder
        ' button keep whatever the backup command last left on the shared dialog.
        FolderBrowserDialog1.Description = "Select Destination Folder"
        If FolderBrowserDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        strRootFolder = FolderBrowserDialog1.SelectedPath
        If strRootFolder = "" Then Exit Sub

        'Ask about including sub-folders
        myDiaList = New diaBasicList
        myDiaList.Text = "Include Sub Folders?"
        myDiaList.chkInclude.Text = "Include Sub Folders"
        myDiaList.ShowDialog()

        ' Only an explicit Cancel result stops the command. Any other result goes on and reads the
        ' grid.
        If myDiaList.DialogResult = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' Subfolder names are read from the dialog grid's one column. Each name is appended under
        ' every borehole folder.
        strSubFolders = GetColumnValuesFromDgv(myDiaList.DataGridView1, myDiaList.colItem.Name)

        ' Any database or file-system failure inside this block is reported through FormatError.
        ' Folders created before the failure are left in place.
        Try
            Me.UseWaitCursor = True

            'Create the main folder structure from Borehole ID and Project value
            If strSelProject = "*" Then
                ' For "*" there is no WHERE clause, so a folder is made for each borehole row of
                ' each project.
                query = "SELECT " & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & " FROM " & fPar(BoreholeTableName) & ";"
            Else
                ' Single quotes in the project value are doubled to keep the SQL literal intact,
                ' e.g. Hill's becomes 'Hill''s'.
                query = "SELECT " & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & " FROM " & fPar(BoreholeTableName) & " WHERE " & fPar(ProjectFieldName) & "='" & Replace(strSelProject, "'", "''") & "';"
            End If

            ' The Using block disposes the connection even when an exception is thrown. The reader
            ' and command are only closed explicitly on the normal path.
            myconn = New MyDBConnection
            Using myconn.Connection
                Dim databasecmd = myconn.Connection.CreateCommand
                databasecmd.CommandText = query
                Dim databaseReader = databasecmd.ExecuteReader
                Do While databaseReader.Read
                    ' Index 0 is the project and index 1 is the borehole, matching the column
                    ' order in the SELECT.
                    strSub = strRootFolder & "\" & databaseReader(0) & "\" & databaseReader(1)
                    ' CreateDirectory also creates any missing parent folders and does not fail if
                    ' the folder already exists. Re-running the command over an existing tree or
                    ' over repeated rows is therefore harmless.
                    myJobFolder = Directory.CreateDirectory(strSub)
                    ToolStripStatusLabel1.Text = "Creating folder " & strSub
                    HelpMessage("Creating folder " & strSub)

                    ' If the grid is empty, only the borehole folder itself is created.
                    If strSubFolders.Count > 0 Then
                        For Each subsubfolder As String In strSubFolders
                            strFullName = strSub & "\" & subsubfolder
                            myJobFolder = Directory.CreateDirectory(strFullName)
                        Next
                    End If
                Loop

                databaseReader.Close()
                databaseReader.dispose()

                databasecmd.Dispose()
            End Using

            ' The status text is reset only when all rows complete. On an exception it keeps
            ' showing the last folder attempted.
            ToolStripStatusLabel1.Text = "Ready "
            HelpMessage("Done.")

            ' The root folder is opened only after a successful run, because the Catch path skips
            ' this call.
            OpenDocument(strRootFolder)
        Catch ex As Exception
            FormatError(ex, " while attempting to create folders.")
        Finally
            ' The wait cursor is cleared in Finally, so it is reset on both success and failure.
            Me.UseWaitCursor = False
        End Try
    End Sub

    Private Sub CreateFolderStructureToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles CreateFolderStructureToolStripMenuItem.MouseEnter
        ShowHelpTopic("Create Folder Structure")
    End Sub

#Region "Help"

    Private Sub CreateProjectsFromFieldToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles CreateProjectsFromFieldToolStripMenuItem.MouseEnter
        ' This is the only handler in this file for the Create Projects From Field item. It shows
        ' that item's help topic on hover.
        ShowHelpTopic("Create Projects From Field")
    End Sub

#End Region

#End Region

End Class
