Imports System.Text.RegularExpressions
Imports System.IO

Module basMiscInit
    'init routines called from varios entry points in basEntry
    Private Const Script = 0, Review = 1, AddSpec = 2, Config = 3, Extract = 4, ScreenEdit = 5, ScriptCompile = 6, MapEdit = 7, ImportExport = 8, spare9 = 9, spare10 = 10, cNothing = 11
    ''' <summary>
    ''' Several names share slot 4 and several share slot 5, so all of the names on one slot read
    ''' and write the same element.
    ''' </summary>
    Private Const pCaption As Integer = 0, pName As Integer = 1, pText As Integer = 2, pObj As Integer = 3, pTagItem As Integer = 4, pLookupIndex As Integer = 4, pLkupTableNum As Integer = 4, pMouseMove As Integer = 4, pResizer As Integer = 5, pPromptExt = 5, pLength = 5, pMULTIPARTHDR = 5, pClickEvent As Integer = 5, pClickFileID As Integer = 6, pClickFieldID As Integer = 7, pExt As Integer = 8
    Private Const MAX_SPECS_SHONLY As Integer = 8000
    ''' <summary>
    ''' Arrays sized with this have upper bound 10000, so they hold 10001 elements, indices 0
    ''' through 10000.
    ''' </summary>
    Private Const MAX_ARRAY_SIZE As Integer = 10000
    Private Const MAX_ARRAY_SIZE_BUT1 As Integer = 9999

    Private Const MAX_ARRAY_SIZE_igrp As Integer = 1999

    Private pStyle As TSTATICVAR
    Private psubStyle As TSUBSTATICVAR


    ''' <summary>
    ''' ReDim without Preserve throws away all existing entry data, so calling this clears every
    ''' entry array.
    ''' </summary>
    Public Sub InitEntry()
        ReDim ENTRY_FIELDS(MAX_ARRAY_SIZE)
        ReDim ENTRY_SECTIONS(MAX_ARRAY_SIZE)
        ReDim ENTRY_PARTS(MAX_ARRAY_SIZE)
        ReDim ENTRY_FILES(MAX_ARRAY_SIZE)
        ReDim ENTRY_DOCS(MAX_ARRAY_SIZE)
        ReDim ENTRY_WORDS(MAX_ARRAY_SIZE)
        ReDim ENTRY_STYLES(MAX_ARRAY_SIZE)
        ReDim SectionTotalSize(MAX_ARRAY_SIZE)
        last_spoken_item = ""
        savedsendkeys = ""
        ' Resets the part, style and document counts and name lists along with the arrays above.
        InitEntryItems()
        UserSettings = ""
        HasDOCXRight = False
    End Sub

    Public Sub InitGlobals()
        FollowSection = "" 'used in generateing html
        FollowLabel = ""  'signals to follow the next label and use the next in the list after this.
        EditType = New Integer
        DateChanged = False
        M2MJoinSpecsSet = False
        M2MAllSpecsSet = False

        ' A Windows Forms timer Interval is in milliseconds, and the timer starts running here.
        main.tmrHideMenu.Interval = HIDE_MENU_SECONDS
        main.tmrHideMenu.Enabled = True
        StartingUp = True
        'there are red dots this second is to make sure the form will not be covered by redo
        RedForm = Nothing
        RedFormSpread = New FPSpread.vaSpread

        pub_Root2 = New List(Of MINERA.TREEEntry.cust_sp_sub_sub)
        pub_Parts2 = New List(Of MINERA.TREEEntry.lookup)
        pub_Styles2 = New List(Of MINERA.TREEEntry.lookup)
        pub_DocTypes2 = New List(Of MINERA.TREEEntry.lookup)
        pub_Sections2 = New List(Of MINERA.TREEEntry.section)
        pub_Files2 = New List(Of MINERA.TREEEntry.lookup)

        pub_GlobalUndo = New TSTATICVAR
        pub_GlobalUndo.state = GlobalState.A_ready
        pub_DocBufferUndo = New TSTATICVAR
        ' Starts as "^^^^" rather than empty, so it never equals the empty Spec that pub_StaticVar
        ' starts with.
        pub_DocBufferUndo.Spec = "^^^^"
        pub_FieldTextUndo = ""

        pub_StaticVar = New TSTATICVAR
        pub_StaticVar.Act = 0
        pub_StaticVar.edittype = 0
        pub_StaticVar.fldname = ""
        pub_StaticVar.fldnbr = ""
        pub_StaticVar.state = GlobalState.A_ready
        pub_StaticVar.tSize = 0
        pub_StaticVar.wordName = 0
        pub_StaticVar.Spec = ""
        pub_StaticVar.res = ""
        pub_StaticVar.Orig = ""

        pub_SubStaticVar = New TSUBSTATICVAR
        pub_SubStaticVar.SubSpec = ""
        pub_SubStaticVar.SubResp = ""
        pub_SubStaticVar.SubOrig = ""
        'probably just ignore multipart
        Call SetupVars(FileVarsAll)
        FileVars = FileVarsAll
        MULTIPART_SPEC = False

        Call SetupFieldArrays()

        IGROUP.LSTNAME = "Field/Word Groups - " & SessionDev
        ' New String(1999) gives 2000 slots, 0 through 1999; SPECS, RESPS and NAME share this
        ' size, so one index is valid in all three.
        IGROUP.SPECS = New String(MAX_ARRAY_SIZE_igrp) {}
        IGROUP.RESPS = New String(MAX_ARRAY_SIZE_igrp) {}
        IGROUP.NAME = New String(MAX_ARRAY_SIZE_igrp) {}
        'indicates CYVATRA test for old group names spans
        IGROUP.UPDA = "N"
        IGROUP.RETP = -1
        IGROUP.OPTS = 4 'indictes code should check the names just at start .

        ' MAX_ARRAY_SIZE - 1 gives 10000 slots, 0 through 9999, one fewer than the ENTRY arrays.
        FFLD.ID = New String(MAX_ARRAY_SIZE - 1) {}
        Call init_spec_logs()
    End Sub

    ''' <summary>
    ''' Unlike InitMainDef this also replaces ENTRY_WORDS, and it leaves NUMBER_OF_ENTRYS as it was.
    ''' </summary>
    Public Sub InitPrintFields()
        '------------------------------------FIELDS
        ENTRY_FIELDS = New ENTRY_Record(MAX_ARRAY_SIZE) {}
        ENTRY_WORDS = New ENTRY_Record(MAX_ARRAY_SIZE) {}
        ENTRY_STYLES = New ENTRY_Record2(MAX_ARRAY_SIZE) {}
        ENTRY_DOCS = New ENTRY_Record(MAX_ARRAY_SIZE) {}

        'PARTS
        ENTRY_PARTS = New ENTRY_Record(MAX_ARRAY_SIZE) {}
    End Sub

    ''' <summary>
    ''' Leaves ENTRY_WORDS in place but sets NUMBER_OF_ENTRYS back to 0.
    ''' </summary>
    Public Sub InitMainDef()
        '------------------------------------FIELDS
        ENTRY_FIELDS = New ENTRY_Record(MAX_ARRAY_SIZE) {}
        ENTRY_STYLES = New ENTRY_Record2(MAX_ARRAY_SIZE) {}
        ENTRY_DOCS = New ENTRY_Record(MAX_ARRAY_SIZE) {}

        'PARTS
        ENTRY_PARTS = New ENTRY_Record(MAX_ARRAY_SIZE) {}
        NUMBER_OF_ENTRYS = 0
    End Sub

    ''' <summary>
    ''' The name arrays become Nothing, so they must be allocated again before anything indexes
    ''' them.
    ''' </summary>
    Public Sub InitEntryItems()
        GlobalPartMax = 0
        GlobalPartNames = Nothing
        GlobalStyleMax = 0
        GlobalStyleNames = Nothing
        StyleMax = 0
        GlobalDocMax = 0
        GlobalDocNames = Nothing
    End Sub

    ''' <summary>
    ''' IDX_FILE.SCRPT must already hold at least one element, or clearing slot 0 fails.
    ''' </summary>
    Public Sub InitFields()
        '------------------------------------FIELDS
        ENTRY_FIELDS = New ENTRY_Record(MAX_ARRAY_SIZE) {}
        ENTRY_WORDS = New ENTRY_Record(MAX_ARRAY_SIZE) {}
        ENTRY_STYLES = New ENTRY_Record2(MAX_ARRAY_SIZE) {}
        ENTRY_DOCS = New ENTRY_Record(MAX_ARRAY_SIZE) {}
        'PARTS
        ENTRY_PARTS = New ENTRY_Record(MAX_ARRAY_SIZE) {}

        'clear global "call" file field
        IDX_FILE.SCRPT(0) = ""

        QuickXRef = New List(Of String)
    End Sub

    Public Sub InitAutoRev()
        isBEFROR = True
        'Auto Revision # stuff
        'false if an auto rev is to be done without prompt for new revision and approval 6/19
        PromptAutoRev = True
        isNEXT = True
        isIMMED = True 'default next day
        isFSKIPPED = False
        EntryResult = ENTRY_SUCCEEDED
    End Sub

    Public Sub InitDateChanged()
        DateChanged = False
    End Sub


End Module
