' Declares the enumerations that name which tool runs, how a model run is sequenced, and every
' recognised command-line flag. eCommandLineFlag pairs each member with a Description attribute
' holding the literal switch text, either slash style such as /SaveModel or double-dash style such
' as --debug. Its members carry explicit numbers grouped in blocks starting at 10000, 20000, 30000
' and 40000, with DefaultFlag alone at 0. System.ComponentModel is imported to supply that
' Description attribute.
Imports System.ComponentModel

Namespace CommandLine

    ''' <summary>
    ''' Members carry no explicit values, so they number 0 to 3 in declaration order. ZenleLixPlant
    ''' is 0 and is therefore what an unassigned eProgram variable holds, and reordering the list
    ''' changes every stored or compared numeric value.
    ''' </summary>
    Public Enum eProgram
        ZenleLixPlant
        PlaceholderReplacer
        RegTest
        AzureVariableGroupUpdater
    End Enum

    ''' <summary>
    ''' The same implicit numbering applies here: JustRun is 0 through
    ''' ImportToBlankWithDifferentDBUnits_Run at 5. JustRun is the value of an uninitialised
    ''' variable of this type.
    ''' </summary>
    Public Enum eCommandLineFlag_RunOptions
        JustRun
        Save_Close_Open_Run
        Run_Close_Open
        Run_Unlock_Run
        SaveDifferentDBUnits_Close_OpenOriginalDBUnits_Run
        ImportToBlankWithDifferentDBUnits_Run
    End Enum

    ''' <summary>
    ''' Values are explicit and sparse so each block can grow without renumbering the others. A new
    ''' flag should take the next free number in its own block, since two members sharing a number
    ''' cannot be told apart once stored as an integer.
    ''' </summary>
    Public Enum eCommandLineFlag

        ''' <summary>
        ''' DefaultFlag is 0, the value any eCommandLineFlag variable holds before assignment, so an
        ''' unset variable compares equal to it.
        ''' </summary>
        <Description("/DefaultFlag")>
        DefaultFlag = 0

        ''' <summary>
        ''' The 10000 block runs consecutively from 10000 to 10009 and holds the slash-prefixed
        ''' switches.
        ''' </summary>
        <Description("/ModelFilePath")>
        ModelFilePath = 10000

        <Description("/GenerateModel")>
        GenerateModel = 10001

        <Description("/SaveModel")>
        SaveModel = 10002

        <Description("/GenerateRegressionModels")>
        GenerateRegressionModels = 10003

        <Description("/WriteSampleModelTypes")>
        WriteSampleModelTypes = 10004

        <Description("/R")>
        R = 10005

        <Description("/D")>
        D = 10006

        <Description("/RunOptions")>
        RunOptions = 10007

        <Description("/C")>
        C = 10008

        <Description("/UseObfuscatedSavedModelFile")>
        UseObfuscatedSavedModeFile = 10009

        ''' <summary>
        ''' The 20000 block contains only this switch, the first to use double-dash text.
        ''' </summary>
        <Description("--instructions-file")>
        InstructionsFile = 20000

        ''' <summary>
        ''' The 30000 block runs consecutively from 30000 to 30032, and all its switch texts are
        ''' lower-case and hyphenated with a double-dash prefix.
        ''' </summary>
        <Description("--apply-overwrites")>
        ApplyOverwrites = 30000

        <Description("--bulk-modify-model-control-xml-files")>
        BulkModifyModelControlXMLFiles = 30001

        <Description("--conf-dir")>
        ConfDir = 30002

        <Description("--conf-dir-type")>
        ConfDirType = 30003

        <Description("--conf-file")>
        ConfFile = 30004

        <Description("--copy-models-rename-files-using-id")>
        CopyModelsRenameFilesUsingID = 30005

        <Description("--copy-models-rename-files-using-secondary-id")>
        CopyModelsRenameFilesUsingSecondaryID = 30006

        <Description("--update-conf-file-to-the-latest-schema-version")>
        UpdateConfFileToTheLatestSchemaVersion = 30007

        <Description("--update-benchmarks-in-model-control-files")>
        UpdateBenchmarksInModelControlFiles = 30008

        <Description("--update-last-best-values-in-model-control-files")>
        UpdateLastBestValuesInModelControlFiles = 30009

        <Description("--use-model-files-from-custom-directory")>
        UseModeFilesFromCustomDirectory = 30010

        <Description("--print-info")>
        PrintInfo = 30011

        <Description("--run-run-as-is-test")>
        RunRunAsIsTest = 30012

        <Description("--run-test")>
        RunTest = 30013

        <Description("--validate-model-xml-files-in-models-database-directory")>
        ValidateModelXMLFilesInModelsDatabaseDirectory = 30014

        <Description("--validate-model-xml-files-in-models-run-directory")>
        ValidateModelXMLFilesInModelsRunDirectory = 30015

        <Description("--validate-model-xml-files-in-custom-directory")>
        ValidateModelXMLFilesInCustomDirectory = 30016

        <Description("--update-models-run-dir-from-models-database-dir")>
        UpdateModelsRunDirFromModelsDatabaseDir = 30017

        <Description("--resave-model-files-using-current-version")>
        ResaveModelFilesUsingCurrentVersion = 30018

        <Description("--run-actions-from-xml")>
        RunActionsFromXML = 30019

        <Description("--update-excel-results-in-model-control-xml-file-from-excel-file-in-custom-directory")>
        UpdateExcelResultsInModelControlXMLFileFromExcelFileInCustomDirectory = 30020

        <Description("--update-model-control-xml-files-to-the-latest-schema-version-in-custom-directory")>
        UpdateModelControlXMLFilesToTheLatestSchemaVersionInCustomDirectory = 30021

        <Description("--update-test-results-html-file")>
        UpdateTestResultsHTMLFile = 30022

        <Description("--update-test-results-xml-file")>
        UpdateTestResultsXMLFile = 30023

        <Description("--update-test-results-xml-file-reuse-models-list")>
        UpdateTestResultsXMLFileReuseModelsList = 30024

        <Description("--upload-local-test-results-online")>
        UploadLocaTestResultsOnline = 30025

        <Description("--initialize-test-results-html-file")>
        InitializeTestResultsHTMLFile = 30026

        <Description("--version")>
        Version = 30027

        <Description("--write-xml-files-list-for-models-database-directory")>
        WriteXMLFilesListForModelsDatabaseDirectory = 30028

        <Description("--write-xml-files-list-for-models-run-directory")>
        WriteXMLFilesListForModelsRunDirectory = 30029

        <Description("--debug")>
        Debug = 30030

        <Description("--print-model-ids-and-sample-model-enumerations-for-csiplant")>
        PrintModelIDsAndSampleModelEnumerationsForZenleLixPlant = 30031

        <Description("--add-missing-model-files-to-model-control-xml-files")>
        AddMissingModelFilesToModelControlXMLFiles = 30032

        ''' <summary>
        ''' The 40000 block, 40000 to 40007, holds the JSON file, variable group, build, URL,
        ''' username and access token switches, again in double-dash form.
        ''' </summary>
        <Description("--json-file")>
        JSONFile = 40000

        <Description("--action-create-json-file")>
        ActionCreateJSONFile = 40001

        <Description("--variable-group-name")>
        VariableGroupName = 40002

        <Description("--build")>
        Build = 40003

        <Description("--action-send-web-request-to-update-variables")>
        ActionSendWebRequestToUpdateVariables = 40004

        <Description("--url")>
        URL = 40005

        <Description("--username")>
        Username = 40006

        <Description("--personal-access-token")>
        PersonalAccessToken = 40007

    End Enum

End Namespace
