' Binds the program to a native entry point in a grouper library, and defines a set of named
' integer help topic numbers. The native function takes an assessment record string and fills two
' text buffers, one with a code and one with a version. The caller owns both StringBuilder buffers
' and must size them before the call, because the native side writes into the memory they hold.
' The help constants are plain compile-time values with no behavior.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.StringBuilder
Module basPDPM
    'returns all the HIPPS Codes
    Declare Function PDPMGrouper Lib "PDPM_Grouper.dll" Alias "_mdsgrouper@16" ( _
        ByVal sCYVATRARecord As String, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal sHIPPSCode As StringBuilder, _
        ByRef ierrorcode As Integer, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal sHIPPSVersionCode As StringBuilder) As Integer
End Module

''' <summary>
''' Each constant pairs a name with a number; all 59 values are distinct and fall between 969 and
''' 1057 with gaps. A new entry must therefore pick an unused number.
''' </summary>
Module bashelp
    'global Help constants
    Public Const IDH_adlscore As Integer = 1003  'ActivitiesOfDailyLivingScore
    Public Const IDH_administrationmenu As Integer = 994 'Administration Menu
    Public Const IDH_appendixaquickstart As Integer = 1030 'AppendixAQuickStart
    Public Const IDH_assessmentreport As Integer = 1046 'AssessmentReport
    ''' <summary>
    ''' BackupData holds 1057, the highest value here; the numbers do not follow the order in which
    ''' the names are listed.
    ''' </summary>
    Public Const IDH_backupdata As Integer = 1057 'BackupData
    Public Const IDH_backuppath As Integer = 1023 'BackupPath
    Public Const IDH_completingreviews As Integer = 1001 'CompletingReviews
    Public Const IDH_defaultitemset As Integer = 1050 'DefaultItemSet
    Public Const IDH_defaultuseridsandpasswords As Integer = 981 'DefaultUserIDsandPasswords
    Public Const IDH_deleteassessment As Integer = 1044 'DeleteAssessment
    Public Const IDH_deleteresident As Integer = 1045 'DeleteResident
    Public Const IDH_enteringdiscrepancies As Integer = 1047 'EnteringDiscrepancies
    Public Const IDH_exchange As Integer = 1012 'ExchangeMenu
    Public Const IDH_exchangedatapath As Integer = 1024 'ExchangeDataPath
    Public Const IDH_exchangegetfrom As Integer = 1015 'ExchangeGetFrom
    Public Const IDH_exchangesendto As Integer = 1014 'ExchangeSendTo
    Public Const IDH_fiqcmanagementwindow As Integer = 1039 'FIQCManagementWindow
    Public Const IDH_fiqcsoftware As Integer = 970 'FIQCSoftware
    Public Const IDH_filemenu As Integer = 993 'FileMenu
    Public Const IDH_filters As Integer = 1049 'Filters
    Public Const IDH_fontsize As Integer = 1056 'FontSize
    Public Const IDH_help As Integer = 991 'Help
    Public Const IDH_import As Integer = 1009 'ImportMenu
    Public Const IDH_importassessment As Integer = 1043 'ImportAssessment
    Public Const IDH_importpath As Integer = 1053 'ImportPath
    Public Const IDH_importingassessmentdata As Integer = 1051 'ImportingAssessmentData
    Public Const IDH_installation As Integer = 972 'Installation
    Public Const IDH_installingthesoftware As Integer = 974 'InstallingtheSoftware
    Public Const IDH_introduction As Integer = 983 'Introduction
    Public Const IDH_introduction2 As Integer = 996 'Introduction2
    Public Const IDH_introduction4 As Integer = 1013 'Introduction4
    Public Const IDH_introduction5 As Integer = 1017 'Introduction5
    Public Const IDH_introduction6 As Integer = 1031 'Introduction6
    Public Const IDH_introduction7 As Integer = 1040 'Introduction7
    Public Const IDH_loggingin As Integer = 976 'LoggingIn
    Public Const IDH_loginwindow As Integer = 977 'LoginWindow
    Public Const IDH_maintainingfilters As Integer = 1019 'MaintainingFilters
    Public Const IDH_maintainingusers As Integer = 1018 'MaintainingUsers
    Public Const IDH_matchscore As Integer = 1048 'MatchScore
    Public Const IDH_options As Integer = 1052 'OptionsMenu
    Public Const IDH_othermenuoptions As Integer = 992 'OtherMenuOptions
    ''' <summary>
    ''' Overview holds 969, the lowest value in this module.
    ''' </summary>
    Public Const IDH_overview As Integer = 969 'Overview
    Public Const IDH_pause As Integer = 1006 'Pause
    Public Const IDH_problems As Integer = 1029 'Problems
    Public Const IDH_quickstart As Integer = 982 'QuickStart
    Public Const IDH_reportspath As Integer = 1054 'ReportsPath
    Public Const IDH_reviewreport As Integer = 1008 'ReviewReport
    Public Const IDH_reviewtutorial As Integer = 1032 'ReviewTutorial
    Public Const IDH_reviewwindow As Integer = 995 'ReviewWindow
    Public Const IDH_reviewerrightsclinicalsupervisorrights As Integer = 978 'ReviewerRightsClinicalSupervisorRights
    Public Const IDH_reviewingassessment As Integer = 1042 'ReviewingAssessment
    Public Const IDH_reviewingfordiscrepancies As Integer = 997 'ReviewingforDiscrepancies
    Public Const IDH_rugvalues As Integer = 1002 'RUGValues
    Public Const IDH_selectingaresidentandassessment As Integer = 1041 'SelectingaResidentandAssessment
    Public Const IDH_startup As Integer = 975 'Startup
    Public Const IDH_systemadministration As Integer = 1016 'SystemAdministration
    Public Const IDH_systemadministratorrights As Integer = 979 'SystemAdministratorRights
    Public Const IDH_systemrequirements As Integer = 973 'SystemRequirements
    Public Const IDH_viewonlyrights As Integer = 980 'ViewOnlyRights
End Module
