' Loads data dictionary variables into caller-supplied collections and sets their include flags
' for a named screen set. For the CYVATRA30 and SWB30 family, a versioned pair of master and value
' tables gives several rows per item. Those rows are folded into one clsVars each, carrying
' lookups, number ranges and read-only state. Every other type reads one dictTable row per
' variable joined to MASTER and builds its lookups through build_lookup. Both paths key mcol by
' the uppercase trimmed location, and when loading they also fill mcol2 with clsVarsShort entries
' (the generic path does this only for SWB). With reset_default_vars True nothing is loaded and
' only the include flags of variables already in mcol are recomputed, so a loading call must come
' first; Option Strict Off permits the late-bound property access on Collection items.
Option Strict Off
Option Explicit On

Partial Module basloaddata

    ''' <summary>
    ''' Returns True unless a query returns Nothing, a loading query yields no rows, or an exception
    ''' is caught; a False from an empty query does not stop the later steps. mcol and mcol2 are
    ''' filled in place and must not already hold the locations being added, because Collection.Add
    ''' raises on a duplicate key and the Catch then reports failure. rectype is matched as one
    ''' whole item of comma-separated lists, and a screenset of "ALLVARS" or empty leaves every
    ''' include flag untouched.
    ''' </summary>
    Public Function Load_Dictionary_Vars(ByVal thetype As String, ByVal mcol As Collection, ByVal dictConn As String, _
                                         ByVal dictTable As String, ByVal mcol2 As Collection, ByVal screenset As String, _
                                         ByVal reset_default_vars As Boolean, ByVal rectype As String) As Boolean

        Dim temp_group As Integer
        Dim temp_counter1 As Integer
        ' Reused for every query; the code treats Nothing from OpenRecordset as a failed query and
        ' reads results from the DataSet's "BASE" table.
        Dim recordset As DataSet = Nothing
        Dim SQL As String = Nothing
        Dim i As Integer
        Dim thevar As clsVars
        Dim mcol_builder As clsVarsShort
        Dim thescreenset As String
        Dim thefilterset As String
        Try

            ' Starts as True; each later failure only lowers it to False, never back.
            Load_Dictionary_Vars = True

            ' Every CYVATRA30/SWB30 version takes this branch and jumps to CleanUp at its end, so the
            ' code after it runs only for the remaining types.
            If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" _
                  Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then 'new 2.6.11

                'load all variables for cyvatra3------------------------------------------------
                If reset_default_vars = False Then
                    'get all cms fields so we can select them in export window


                    SQL = "SELECT itm_id FROM " & dictTable & " ORDER BY fixed_rec_strt_byte;"

                    ' This load runs only when reset_default_vars is False; with True, mcol keeps
                    ' whatever an earlier call put there.
                    recordset = OpenRecordset(SQL, dictConn)
                    If recordset Is Nothing Then
                        Load_Dictionary_Vars = False
                        GoTo CleanUp
                    End If

                    If recordset.Tables("BASE").Rows.Count > 0 Then
                        thescreenset = ";"

                        For i = 0 To recordset.Tables("BASE").Rows.Count - 1
                            With recordset.Tables("BASE")

                                mcol_builder = New clsVarsShort
                                ' Appending an empty string turns a database null into an empty
                                ' string before Trim and UCase, and the trimmed uppercase id is
                                ' also the key, so a repeated itm_id makes Add raise and lands in
                                ' the Catch.
                                mcol_builder.location = Trim(UCase(.Rows(i).Item("itm_id") & ""))
                                mcol2.Add(mcol_builder, Microsoft.VisualBasic.UCase(Trim(mcol_builder.location)))
                                mcol_builder = Nothing

                            End With
                        Next
                    Else
                        ' No field rows marks the result False, but the value query below still
                        ' runs.
                        Load_Dictionary_Vars = False
                    End If
                    recordset.Dispose()


                    ' temp_counter1 becomes each field's newid, incremented after every add: the
                    ' first field added gets 1, the next 2, and so on.
                    temp_counter1 = 1
                    temp_group = 1



                    ' The suffix picks a versioned master/value table pair. _1 and the unsuffixed
                    ' types use an inner join, so items without value rows are dropped, while _2
                    ' to _9 use a left join, which keeps such items with null val_id and val_txt.
                    ' Sorting by itm_srt_id then itm_val_key is what puts all rows of one item
                    ' next to each other for the grouping below.
                    If thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Then
                        SQL = "SELECT a.*,b.val_id,b.val_txt from CYVATRA_D300MSTR_1_02_1 a, CYVATRA_D300VAL_1_02_1 b  where a.itm_mstr_key=b.itm_mstr_key ORDER BY itm_srt_id,itm_val_key"
                    ElseIf thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Then
                        SQL = "SELECT a.*,b.val_id,b.val_txt from CYVATRA_D300MSTR_1_10_1 a left join CYVATRA_D300VAL_1_10_1 b  on a.itm_mstr_key=b.itm_mstr_key ORDER BY itm_srt_id,itm_val_key"
                    ElseIf thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Then
                        SQL = "SELECT a.*,b.val_id,b.val_txt from CYVATRA_D300MSTR_1_13_1 a left join CYVATRA_D300VAL_1_13_1 b  on a.itm_mstr_key=b.itm_mstr_key ORDER BY itm_srt_id,itm_val_key"
                    ElseIf thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Then
                        SQL = "SELECT a.*,b.val_id,b.val_txt from CYVATRA_D300MSTR_1_14_0 a left join CYVATRA_D300VAL_1_14_0 b  on a.itm_mstr_key=b.itm_mstr_key ORDER BY itm_srt_id,itm_val_key"
                    ElseIf thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Then
                        SQL = "SELECT a.*,b.val_id,b.val_txt from CYVATRA_D300MSTR_1_15_0 a left join CYVATRA_D300VAL_1_15_0 b  on a.itm_mstr_key=b.itm_mstr_key ORDER BY itm_srt_id,itm_val_key"
                    ElseIf thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Then
                        SQL = "SELECT a.*,b.val_id,b.val_txt from CYVATRA_D300MSTR_1_16_0 a left join CYVATRA_D300VAL_1_16_0 b  on a.itm_mstr_key=b.itm_mstr_key ORDER BY itm_srt_id,itm_val_key"
                    ElseIf thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Then
                        SQL = "SELECT a.*,b.val_id,b.val_txt from CYVATRA_D300MSTR_2_01_0 a left join CYVATRA_D300VAL_2_01_0 b  on a.itm_mstr_key=b.itm_mstr_key ORDER BY itm_srt_id,itm_val_key"
                    ElseIf thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Then
                        SQL = "SELECT a.*,b.val_id,b.val_txt from CYVATRA_D300MSTR_2_02_0 a left join CYVATRA_D300VAL_2_02_0 b  on a.itm_mstr_key=b.itm_mstr_key ORDER BY itm_srt_id,itm_val_key"
                    ElseIf thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                        SQL = "SELECT a.*,b.val_id,b.val_txt from CYVATRA_D300MSTR_3_00_0 a left join CYVATRA_D300VAL_3_00_0 b  on a.itm_mstr_key=b.itm_mstr_key ORDER BY itm_srt_id,itm_val_key"
                    Else
                        SQL = "SELECT a.*,b.val_id,b.val_txt from CYVATRA_D300MSTR a, CYVATRA_D300VAL b  where a.itm_mstr_key=b.itm_mstr_key ORDER BY itm_srt_id,itm_val_key"
                    End If
                    ' Reuses recordset after the Dispose above; a failed query ends the function
                    ' with False.
                    recordset = OpenRecordset(SQL, dictConn)

                    If recordset Is Nothing Then
                        Load_Dictionary_Vars = False
                        GoTo CleanUp
                    End If
                    ' One accumulator per item, reused across all value rows of that item and
                    ' replaced only after it is added to mcol.
                    thevar = New clsVars
                    thescreenset = ";"

                    If recordset.Tables("BASE").Rows.Count > 0 Then

                        ' The look-ahead to row i + 1 further down depends on the rows arriving in
                        ' the sorted order of the query.
                        For i = 0 To recordset.Tables("BASE").Rows.Count - 1
                            With recordset.Tables("BASE")

                                ' Every row of the same item rewrites these item fields with the
                                ' same master values; only the value columns differ from row to
                                ' row.
                                thevar.newid = temp_counter1
                                thevar.itm_mstr_key = .Rows(i).Item("itm_mstr_key")
                                thevar.export_order = .Rows(i).Item("itm_srt_id")
                                thevar.length = Val(.Rows(i).Item("fixed_rec_lngth") & vbNullString) 'itm_len in old dictionary
                                thevar.field_start_position = Val(.Rows(i).Item("fixed_rec_strt_byte") & vbNullString) 'item_start in old dictionary
                                thevar.location = Trim(UCase(.Rows(i).Item("itm_id") & vbNullString))
                                thevar.form_desc = .Rows(i).Item("itm_shrt_label") & vbNullString
                                thevar.fieldname = .Rows(i).Item("itm_id") & vbNullString

                                ' Checklist and Code map to 1, Date to 10, ICD to 6, Number to 7
                                ' and Text to 18; any other type code leaves edittype at whatever
                                ' thevar already holds.
                                If (.Rows(i).Item("itm_type_cd") & vbNullString) = "Checklist" Then
                                    thevar.edittype = 1
                                ElseIf (.Rows(i).Item("itm_type_cd") & vbNullString) = "Code" Then
                                    thevar.edittype = 1
                                ElseIf (.Rows(i).Item("itm_type_cd") & vbNullString) = "Date" Then
                                    thevar.edittype = 10
                                ElseIf (.Rows(i).Item("itm_type_cd") & vbNullString) = "ICD" Then
                                    thevar.edittype = 6
                                ElseIf (.Rows(i).Item("itm_type_cd") & vbNullString) = "Number" Then
                                    thevar.edittype = 7
                                ElseIf (.Rows(i).Item("itm_type_cd") & vbNullString) = "Text" Then
                                    thevar.edittype = 18
                                End If
                                thevar.screen = .Rows(i).Item("itm_sect_label") & vbNullString 'PCC_LABEL in old dictionary

                                'gather lookup values.  if we are on the last record, go ahead and add it to the collection
                                ' and gather the last data
                                If thevar.edittype = 2 Then
                                    ' Each value row becomes one clsLookup keyed by its uppercase
                                    ' trimmed val_id, so two rows of one item with the same val_id
                                    ' make Add raise and fail the whole load.
                                    Dim mylookup As clsLookup
                                    mylookup = New clsLookup
                                    mylookup.golookup = .Rows(i).Item("val_txt")
                                    mylookup.govalue = .Rows(i).Item("val_id")
                                    If thevar.lookup Is Nothing Then
                                        thevar.lookup = New Collection
                                    End If
                                    thevar.lookup.Add(mylookup, Microsoft.VisualBasic.UCase(Trim(.Rows(i).Item("val_id"))))
                                ElseIf thevar.edittype = 1 Then
                                    ' For list-type items every value row becomes a selectable
                                    ' choice.
                                    Dim mylookup As clsLookup
                                    mylookup = New clsLookup
                                    mylookup.golookup = .Rows(i).Item("val_txt")
                                    mylookup.govalue = .Rows(i).Item("val_id")
                                    If thevar.lookup Is Nothing Then
                                        thevar.lookup = New Collection
                                    End If
                                    thevar.lookup.Add(mylookup, Microsoft.VisualBasic.UCase(Trim(.Rows(i).Item("val_id"))))
                                ElseIf thevar.edittype = 7 Then
                                    ' For numbers only "-", "^" and texts containing "Unable"
                                    ' become choices. A text containing "Maximum" or "Minimum"
                                    ' sets a range bound instead, e.g. val_id "99" with val_txt
                                    ' containing "Maximum" stores "99" in number_maximum. The
                                    ' checks run in order, so a "-" row is a choice even if its
                                    ' text mentions a bound.
                                    If (.Rows(i).Item("val_id") & "") = "-" Or (.Rows(i).Item("val_id") & "") = "^" Or InStr((.Rows(i).Item("val_txt") & ""), "Unable") > 0 Then
                                        Dim mylookup As clsLookup
                                        mylookup = New clsLookup
                                        mylookup.golookup = .Rows(i).Item("val_txt")
                                        mylookup.govalue = .Rows(i).Item("val_id")
                                        If thevar.lookup Is Nothing Then
                                            thevar.lookup = New Collection
                                        End If
                                        thevar.lookup.Add(mylookup, Microsoft.VisualBasic.UCase(Trim(.Rows(i).Item("val_id"))))
                                    ElseIf InStr((.Rows(i).Item("val_txt") & ""), "Maximum") > 0 Then
                                        thevar.number_maximum_text = .Rows(i).Item("val_txt")
                                        thevar.number_maximum = .Rows(i).Item("val_id")
                                    ElseIf InStr((.Rows(i).Item("val_txt") & ""), "Minimum") > 0 Then
                                        thevar.number_minimum_text = .Rows(i).Item("val_txt")
                                        thevar.number_minimum = .Rows(i).Item("val_id")
                                    End If


                                ElseIf thevar.edittype = 6 Then

                                    ' ICD items list only the "-" and "^" rows as choices; every
                                    ' other code row is ignored.
                                    If (.Rows(i).Item("val_id") & "") = "-" Or (.Rows(i).Item("val_id") & "") = "^" Then
                                        Dim mylookup As clsLookup
                                        mylookup = New clsLookup
                                        mylookup.golookup = .Rows(i).Item("val_txt")
                                        mylookup.govalue = .Rows(i).Item("val_id")
                                        If thevar.lookup Is Nothing Then
                                            thevar.lookup = New Collection
                                        End If
                                        thevar.lookup.Add(mylookup, Microsoft.VisualBasic.UCase(Trim(.Rows(i).Item("val_id"))))
                                    End If
                                ElseIf thevar.edittype = 10 Then 'if a date variable
                                    ' For dates "-", "^" and "--------" become choices, while a
                                    ' "YYYY" row only flags the date as allowed to be partial and
                                    ' adds no choice.
                                    If (.Rows(i).Item("val_id") & "") = "-" Or (.Rows(i).Item("val_id") & "") = "^" Or (.Rows(i).Item("val_id") & "") = "--------" Then
                                        Dim mylookup As clsLookup
                                        mylookup = New clsLookup
                                        mylookup.golookup = .Rows(i).Item("val_txt")
                                        mylookup.govalue = .Rows(i).Item("val_id")
                                        If thevar.lookup Is Nothing Then
                                            thevar.lookup = New Collection
                                        End If
                                        thevar.lookup.Add(mylookup, Microsoft.VisualBasic.UCase(Trim(.Rows(i).Item("val_id"))))
                                    ElseIf (.Rows(i).Item("val_id") & "") = "YYYY" Then
                                        thevar.date_partial = True
                                    End If
                                ElseIf thevar.edittype = 18 Then  'if text
                                    ' An empty val_id, as from a left-joined item with no values,
                                    ' adds nothing; a row whose val_id is "Text" is also skipped,
                                    ' and every other value becomes a choice.
                                    If (.Rows(i).Item("val_id") & "") = "" And (.Rows(i).Item("val_id") & "") = "" Then
                                        'dont add this val
                                    ElseIf (.Rows(i).Item("val_id") & "") <> "Text" Or (.Rows(i).Item("val_id") & "") = "^" Then
                                        Dim mylookup As clsLookup
                                        mylookup = New clsLookup
                                        mylookup.golookup = .Rows(i).Item("val_txt")
                                        mylookup.govalue = .Rows(i).Item("val_id")
                                        If thevar.lookup Is Nothing Then
                                            thevar.lookup = New Collection
                                        End If
                                        thevar.lookup.Add(mylookup, Microsoft.VisualBasic.UCase(Trim(.Rows(i).Item("val_id"))))
                                    End If
                                End If
                                ' Kept as text because the inclusion pass compares it with strings
                                ' such as "01" and "27".
                                thevar.itm_sect_srt_id = .Rows(i).Item("itm_sect_srt_id") & ""
                                ' Sections 20, 23, 25, 28, 29 and 27 (except Z0500B) are
                                ' read-only. Otherwise the item is read-only when rectype is
                                ' listed in isc_inactive: with isc_inactive "A,B" and rectype "B",
                                ' ",A,B," contains ",B,", and the added commas stop "B" from
                                ' matching inside "AB". read_only is only ever set, never cleared,
                                ' so one qualifying row makes the whole item read-only.
                                If (.Rows(i).Item("itm_sect_srt_id") & "") = "29" Or (.Rows(i).Item("itm_sect_srt_id") & "") = "28" Or (.Rows(i).Item("itm_sect_srt_id") & "") = "20" Or ((.Rows(i).Item("itm_sect_srt_id") & "") = "27" And thevar.fieldname & "" <> "Z0500B") Or (.Rows(i).Item("itm_sect_srt_id") & "") = "25" Or (.Rows(i).Item("itm_sect_srt_id") & "") = "23" Then
                                    thevar.read_only = True
                                ElseIf InStr("," & .Rows(i).Item("isc_inactive") & ",", "," & rectype & ",") > 0 Then 'end bc old version has no records
                                    thevar.read_only = True
                                End If
                                ' IsActive holds the raw isc_active list that the inclusion pass
                                ' searches for rectype; IsOptional is blank, so in this branch
                                ' only IsActive can match.
                                thevar.IsActive = .Rows(i).Item("isc_active") & ""
                                thevar.IsOptional = ""
                                ' An item is added when its row is the last one or the next row
                                ' has a different itm_id: rows X/1, X/2, Y/1 give X with two
                                ' lookups, added at the second row, and Y, added at the last. An
                                ' itm_id that returns in a later, separate group repeats the
                                ' location key and makes Add raise.
                                If i = recordset.Tables("BASE").Rows.Count - 1 Then 'last record
                                    mcol.Add(thevar, Microsoft.VisualBasic.UCase(Trim(thevar.location)))
                                    temp_counter1 = temp_counter1 + 1
                                    thevar = Nothing
                                Else
                                    If thevar.fieldname <> .Rows(i + 1).Item("itm_id") & vbNullString Then 'if the next record is a new field name
                                        mcol.Add(thevar, Microsoft.VisualBasic.UCase(Trim(thevar.location)))
                                        temp_counter1 = temp_counter1 + 1
                                        thevar = New clsVars
                                    End If
                                End If

                            End With


                        Next
                    Else
                        ' No value rows marks failure, but the screen set step below still runs.
                        Load_Dictionary_Vars = False
                    End If
                    recordset.Dispose()
                End If

                'create screenset--qc90 alone the screenset is just the array name.  here we have to figure out each
                ' and every variable that is needed for the view. it will look something like ;var1;var2;var3;var4;var5;
                If screenset <> "ALLVARS" And screenset <> vbNullString Then


                    'screenset name now is full list of variable name separated by ";"

                    thefilterset = ";"
                    ' Gathers the filter rows for this screen set, with NullSearch supplying the
                    ' comparison. Each filter_fieldnames value has its first seven characters
                    ' dropped and the rest appended, and the result is searched below for
                    ' ";export_order;".
                    SQL = "select * from filters where name " & NullSearch(screenset) & " order by newid"

                    recordset = OpenRecordset(SQL, dictConn)

                    If recordset Is Nothing Then
                        Load_Dictionary_Vars = False
                        GoTo CleanUp
                    End If


                    If recordset.Tables("BASE").Rows.Count > 0 Then
                        For i = 0 To recordset.Tables("BASE").Rows.Count - 1
                            With recordset.Tables("BASE")
                                thefilterset = thefilterset & Mid(.Rows(i).Item("filter_fieldnames") & "", 8, 9999)
                            End With
                        Next
                    End If
                    recordset.Dispose()

                    ' Walks the mcol already in place, so with reset_default_vars True it works on
                    ' variables from an earlier load. Reset clears both flags first; without it
                    ' the flags are only ever turned on, so earlier inclusions remain.
                    For temp_counter1 = 1 To mcol.Count
                        If reset_default_vars = True Then
                            mcol.Item(temp_counter1).include_var_base = False
                            mcol.Item(temp_counter1).include_data_entry_base = False
                        End If
                        ' Only items whose IsActive or IsOptional list names rectype are
                        ' considered. Sections 20, 23, 25, 28 and 29 are never included, and
                        ' neither are section 01 except STATE_CD, FAC_ID, FAC_DOC_ID and
                        ' ITM_SBST_CD, or section 27 except Z0500B. The rest are included unless
                        ' their export_order is in the filter set, e.g. ";12;40;" excludes
                        ' export_order 40 but not 4.
                        If InStr("," & mcol.Item(temp_counter1).IsActive & ",", "," & rectype & ",") > 0 Or InStr("," & mcol.Item(temp_counter1).IsOptional & ",", "," & rectype & ",") > 0 Then
                            If mcol.Item(temp_counter1).itm_sect_srt_id = "29" Or mcol.Item(temp_counter1).itm_sect_srt_id = "28" Or mcol.Item(temp_counter1).itm_sect_srt_id = "20" Or mcol.Item(temp_counter1).itm_sect_srt_id = "25" Or mcol.Item(temp_counter1).itm_sect_srt_id = "23" Then
                            ElseIf mcol.Item(temp_counter1).itm_sect_srt_id = "01" And mcol.Item(temp_counter1).fieldname <> "STATE_CD" And mcol.Item(temp_counter1).fieldname <> "FAC_ID" And mcol.Item(temp_counter1).fieldname <> "FAC_DOC_ID" And mcol.Item(temp_counter1).fieldname <> "ITM_SBST_CD" Then
                            ElseIf mcol.Item(temp_counter1).itm_sect_srt_id = "27" And mcol.Item(temp_counter1).fieldname <> "Z0500B" Then
                            Else
                                If InStr(thefilterset, ";" & mcol.Item(temp_counter1).export_order & ";") <= 0 Then
                                    mcol.Item(temp_counter1).include_var_base = True
                                    mcol.Item(temp_counter1).include_data_entry_base = True
                                End If
                            End If
                        End If

                    Next temp_counter1

                End If

                ' Leaves the function here, so the generic loading and screen set steps below
                ' never run for this family.
                GoTo CleanUp
            End If

            ' Generic dictionaries: one dictTable row per variable, joined to MASTER by FIELDNAME.
            If reset_default_vars = False Then
                ' Only SWB fills mcol2 here; other types leave it as passed.
                If thetype = "SWB" Then

                    SQL = "SELECT location FROM " & dictTable & " INNER JOIN MASTER ON " & dictTable & ".FIELDNAME = MASTER.FIELDNAME ORDER BY export_order;"

                    recordset = OpenRecordset(SQL, dictConn)
                    If recordset Is Nothing Then
                        Load_Dictionary_Vars = False
                        GoTo CleanUp
                    End If

                    If recordset.Tables("BASE").Rows.Count > 0 Then
                        For i = 0 To recordset.Tables("BASE").Rows.Count - 1
                            With recordset.Tables("BASE")
                                mcol_builder = New clsVarsShort
                                mcol_builder.location = Trim(UCase(.Rows(i).Item("location") & ""))
                                mcol2.Add(mcol_builder, Microsoft.VisualBasic.UCase(Trim(mcol_builder.location)))
                                mcol_builder = Nothing

                            End With
                        Next
                    Else
                        Load_Dictionary_Vars = False
                    End If
                    recordset.Dispose()
                End If

                ' temp_counter1 starts at 0 and is incremented before use, so SWB newids run 1, 2,
                ' 3 in export_order_new order.
                temp_group = 1
                temp_counter1 = 0
                ' SWB aliases its start column to field_start_position so the loop reads one
                ' column name for both cases, and it sorts by export_order_new; other types sort
                ' by export_order.
                If thetype = "SWB" Then
                    SQL = "SELECT start as field_start_position,location, export_order, form_desc, len, master.fieldname, edittype, title, screens, fielddata, fieldvalue, tag FROM " & dictTable & " INNER JOIN MASTER ON " & dictTable & ".FIELDNAME = MASTER.FIELDNAME ORDER BY export_order_new;"
                Else
                    SQL = "SELECT field_start_position,location, export_order, form_desc, len, master.fieldname, edittype, title, screens, fielddata, fieldvalue, tag FROM " & dictTable & " INNER JOIN MASTER ON " & dictTable & ".FIELDNAME = MASTER.FIELDNAME ORDER BY export_order;"
                End If


                recordset = OpenRecordset(SQL, dictConn)

                If recordset Is Nothing Then
                    Load_Dictionary_Vars = False
                    GoTo CleanUp
                End If


                If recordset.Tables("BASE").Rows.Count > 0 Then
                    For i = 0 To recordset.Tables("BASE").Rows.Count - 1
                        With recordset.Tables("BASE")
                            ' Unlike the CYVATRA branch, each row is a complete variable and gets
                            ' its own new clsVars.
                            thevar = New clsVars

                            temp_counter1 = temp_counter1 + 1
                            ' SWB gets a sequential newid; other types reuse export_order, so for
                            ' them newid equals export_order.
                            If thetype = "SWB" Then
                                thevar.newid = temp_counter1
                            Else
                                thevar.newid = .Rows(i).Item("export_order")
                            End If
                            thevar.export_order = .Rows(i).Item("export_order") 'new 2.6.3
                            thevar.length = Val(.Rows(i).Item("Len") & vbNullString)
                            temp_group = temp_group + thevar.length
                            thevar.field_start_position = Val(.Rows(i).Item("field_start_position") & vbNullString)
                            thevar.location = Trim(UCase(.Rows(i).Item("location") & vbNullString))

                            thevar.form_desc = .Rows(i).Item("form_desc") & vbNullString

                            thevar.fieldname = .Rows(i).Item("fieldname") & vbNullString

                            thevar.edittype = .Rows(i).Item("edittype")

                            If thevar.edittype = 2 Then thevar.title = .Rows(i).Item("title") & ""

                            thevar.screen = .Rows(i).Item("screens") & vbNullString

                            'add lookup values
                            If thevar.edittype = 2 Then
                                ' build_lookup receives parallel semicolon-terminated lists of
                                ' texts and values. Type 2 always gets the fixed three entries,
                                ' and type 1 gets Yes/No when tag contains "OVERRIDETYPE2;" and
                                ' otherwise the row's fielddata and fieldvalue. Type 7 gets a
                                ' lookup only when fielddata is non-empty, and other types get no
                                ' lookup assigned here.
                                thevar.lookup = build_lookup("Yes;No;- UTD;", "1;0;-;", thevar.edittype)
                            ElseIf thevar.edittype = 1 Then
                                If InStr(.Rows(i).Item("tag") & vbNullString, "OVERRIDETYPE2;") > 0 Then
                                    thevar.lookup = build_lookup("Yes;No;", "1;0;", thevar.edittype)
                                Else
                                    thevar.lookup = build_lookup(.Rows(i).Item("fielddata") & vbNullString, .Rows(i).Item("fieldvalue") & vbNullString, thevar.edittype)
                                End If
                            ElseIf thevar.edittype = 7 And .Rows(i).Item("fielddata") & vbNullString <> vbNullString Then
                                thevar.lookup = build_lookup(.Rows(i).Item("fielddata") & vbNullString, .Rows(i).Item("fieldvalue") & vbNullString, thevar.edittype)
                            End If
                            ' Keyed by the uppercase trimmed location, so a repeated location
                            ' raises and ends the load in the Catch.
                            mcol.Add(thevar, Microsoft.VisualBasic.UCase(Trim(thevar.location)))
                            thevar = Nothing
                        End With

                    Next
                Else
                    ' No rows marks failure, but the screen set step still runs on whatever mcol
                    ' holds.
                    Load_Dictionary_Vars = False
                End If

                recordset.Dispose()
            End If

            'create screenset--qc90 alone the screenset is just the array name.  here we have to figure out each
            ' and every variable that is needed for the view. it will look something like ;var1;var2;var3;var4;var5;
            If screenset <> "ALLVARS" And screenset <> vbNullString Then


                'screenset name now is full list of variable name separated by ";"

                thescreenset = ";"
                ' Builds thescreenset as ";f1;f2;" from every VIEWS field of every screen in the
                ' screen set; single quotes in the name are doubled so the SQL literal keeps its
                ' shape.
                SQL = "SELECT views.fieldname FROM (SCREENSETS INNER JOIN SCREENS ON SCREENSETS.SCREENSETNAME = SCREENS.SCREENSETNAME) INNER JOIN VIEWS ON SCREENS.SCREENNAME = VIEWS.SCREENNAME where screensets.screensetname='" & Replace(screenset, "'", "''") & "'"

                recordset = OpenRecordset(SQL, dictConn)


                If recordset Is Nothing Then
                    Load_Dictionary_Vars = False
                    GoTo CleanUp
                End If


                If recordset.Tables("BASE").Rows.Count > 0 Then
                    For i = 0 To recordset.Tables("BASE").Rows.Count - 1
                        With recordset.Tables("BASE")
                            thescreenset = thescreenset & .Rows(i).Item("fieldname") & ";"

                        End With
                    Next
                End If
                recordset.Dispose()


                thefilterset = ";"
                ' Same filter gathering as in the other branch; each value loses its first seven
                ' characters before being appended.
                SQL = "select * from filters where name " & NullSearch(screenset) & " order by newid"

                recordset = OpenRecordset(SQL, dictConn)

                If recordset Is Nothing Then
                    Load_Dictionary_Vars = False
                    GoTo CleanUp
                End If


                If recordset.Tables("BASE").Rows.Count > 0 Then
                    For i = 0 To recordset.Tables("BASE").Rows.Count - 1
                        With recordset.Tables("BASE")
                            thefilterset = thefilterset & Mid(.Rows(i).Item("filter_fieldnames") & "", 8, 9999)
                        End With
                    Next
                End If
                recordset.Dispose()

                ' A variable is included only when its fieldname is in the screen set and its
                ' number is absent from the filter set. SWB checks export_order because its newid
                ' is sequential, and other types check newid. E.g. screen set ";AGE;SEX;" with
                ' filter ";7;" includes AGE when its newid is 3, but not when it is 7.
                For temp_counter1 = 1 To mcol.Count
                    If reset_default_vars = True Then
                        mcol.Item(temp_counter1).include_var_base = False
                        mcol.Item(temp_counter1).include_data_entry_base = False
                    End If
                    If thetype = "SWB" Then

                        If InStr(thescreenset, ";" & mcol.Item(temp_counter1).fieldname & ";") > 0 And InStr(thefilterset, ";" & mcol.Item(temp_counter1).export_order & ";") <= 0 Then
                            mcol.Item(temp_counter1).include_var_base = True
                            mcol.Item(temp_counter1).include_data_entry_base = True
                        End If
                    Else
                        If InStr(thescreenset, ";" & mcol.Item(temp_counter1).fieldname & ";") > 0 And InStr(thefilterset, ";" & mcol.Item(temp_counter1).newid & ";") <= 0 Then
                            mcol.Item(temp_counter1).include_var_base = True
                            mcol.Item(temp_counter1).include_data_entry_base = True
                        End If
                    End If

                Next temp_counter1

            End If

        Catch e As Exception
            'there was a problem so give the user the reason and exit
            Load_Dictionary_Vars = False
            ' Inside the Catch, Err.Description carries the caught exception's message, including
            ' the duplicate-key errors from Collection.Add.
            FuMsg("Could not load dictionary items: " & Err.Description)
        End Try
' Every failure path jumps here after setting False, and the function ends without any further
' work.
CleanUp:

    End Function

End Module
