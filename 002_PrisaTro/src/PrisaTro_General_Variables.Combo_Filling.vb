' Fills list controls and grid-column drop-downs from the database or from fixed value lists, and
' holds small helpers for building SQL and formatting number inputs. M_Proc_Fill_Combo_Box takes a
' key that it matches without regard to case or outer spaces, or else raw SQL, builds a query for
' it, and binds the result to a standard ComboBox or fills a C1Combo. The query text for most keys
' is built with Add_Trim, whose output depends on the shared M_MS_Access_Database flag.
' M_Proc_Fill_Combo_Box_FOR_FGrid does the same for one C1FlexGrid column by setting its
' pipe-separated ComboList. All database reads go through GetDataSet, which reports failure
' through its error-text argument instead of throwing.
Partial Module PrisaTro_General_Variables
    ''' <summary>
    ''' X_Str_SQL is either a known key or SQL text that is run as it stands. Each SQL branch
    ''' produces code in column 0 and display text in column 1, because binding later reads the
    ''' columns by position and not by name. The fixed-list keys fill C1Combo, but the database keys
    ''' only fill X_Combo.
    ''' </summary>
    Sub M_Proc_Fill_Combo_Box(ByVal X_Str_SQL As String, ByVal X_Combo As ComboBox, ByVal X_ComboBoxStyle As Integer, ByVal X_Combo_C1 As C1.Win.C1List.C1Combo)
        Dim Ds As New DataSet, Str_Err As String = "", Str_SQL As String = ""
        ' The style is applied early only when a standard combo is passed. The generic branch near
        ' the end applies it again after binding.
        If Not X_Combo Is Nothing Then
            X_Combo.DropDownStyle = X_ComboBoxStyle
        End If
        ' The key checks are separate If blocks, not ElseIf. Because the keys differ, at most one
        ' of them sets Str_SQL. When none match, Str_SQL stays empty, and the final branch then
        ' runs X_Str_SQL itself as the query.
        If X_Str_SQL.Trim.ToUpper() = "FI_GRP_MASTER" Then
            Str_SQL = "SELECT " & Add_Trim("GRP_CD") & " AS [Code]," & Add_Trim("GRP_SNAME") & " AS [NAME] "
            Str_SQL = Str_SQL & " FROM FI_GRP_MASTER "
            Str_SQL = Str_SQL & " ORDER BY GRP_SNAME"
        End If
        ' The first SELECT has no FROM, so the '*NA*' entry with code 0 is always present. The
        ' ORDER BY sorts the whole union by Name, not just the linked modes.
        If X_Str_SQL.Trim.ToUpper() = "MODE_MASTER_LINK2" Then
            Str_SQL = "select 0 as [Code]"
            Str_SQL = Str_SQL & ",'*NA*' as [Name] "
            Str_SQL = Str_SQL & " Union all "
            Str_SQL = Str_SQL & " select "
            Str_SQL = Str_SQL & " Mode_Code_Link as [Code]"
            Str_SQL = Str_SQL & ",Mode_Name_Link as [Name] "
            Str_SQL = Str_SQL & " from Mode_Master_Link "
            Str_SQL = Str_SQL & " where Mode_Code_Master = 1 "
            Str_SQL = Str_SQL & " And Mode_Code_Link > 0 "
            Str_SQL = Str_SQL & "order by [Name]"
        End If
        If X_Str_SQL.Trim.ToUpper() = "GRP_MASTER" Then
            Str_SQL = "SELECT " & Add_Trim("GRP_CD") & " AS [Code]," & Add_Trim("GRP_SNAME") & " AS [NAME] "
            Str_SQL = Str_SQL & " FROM GRP_MASTER where GROUP_YN = 'N' "
            Str_SQL = Str_SQL & " ORDER BY GRP_SNAME"
        End If
        If X_Str_SQL.Trim.ToUpper() = "UNIT_MASTER" Then
            Str_SQL = "SELECT " & Add_Trim("UNIT_CODE") & " AS [Code]," & Add_Trim("UNIT_NAME") & " AS [NAME] "
            Str_SQL = Str_SQL & " FROM UNIT_MASTER "
            Str_SQL = Str_SQL & " ORDER BY UNIT_NAME"
        End If
        If X_Str_SQL.Trim.ToUpper() = "MODE_MASTER_LINK" Then
            Str_SQL = "SELECT " & Add_Trim("Record_ID") & " AS [Code]," & Add_Trim("Mode_NAME_Link") & " AS [NAME] "
            Str_SQL = Str_SQL & " FROM Mode_Master_Link "
            Str_SQL = Str_SQL & " Where Mode_Code_Link > 0 "
            Str_SQL = Str_SQL & " and Status='Yes'"
            Str_SQL = Str_SQL & " ORDER BY Mode_NAME_Link"
        End If

        ' Each TOP 1 SELECT reads ITMMAST only to produce one row carrying its constant. If
        ' ITMMAST is empty, all four selects return nothing and the list is empty. With no ORDER
        ' BY, the order of the four entries is left to the database.
        If X_Str_SQL.Trim.ToUpper() = "TYPE_OF_ITEM" Then
            Str_SQL = " SELECT TOP 1 'F' AS [Code],'Finished Goods' as [Name] FROM ITMMAST"
            Str_SQL = Str_SQL & " union"
            Str_SQL = Str_SQL & " SELECT TOP 1 'R' AS [Code],'Raw Material' as [Name] FROM ITMMAST"
            Str_SQL = Str_SQL & " union"
            Str_SQL = Str_SQL & " SELECT TOP  1 'A' AS [Code],'Assembly' as [Name] FROM ITMMAST"
            Str_SQL = Str_SQL & " union"
            Str_SQL = Str_SQL & " SELECT TOP 1 'D' AS [Code],'Assembly(DD)' as [Name] FROM ITMMAST"
        End If
        If X_Str_SQL.Trim.ToUpper() = "COLLECTION_MASTER" Then
            Str_SQL = "SELECT Code," & Add_Trim("Sname") & " AS [NAME] "
            Str_SQL = Str_SQL & " FROM  COLLECTION_MASTER"
            Str_SQL = Str_SQL & " ORDER BY Sname"
        End If
        ' The 'NA' row is selected once for every FI_GRP_MASTER row, and UNION (not UNION ALL)
        ' collapses those copies into one. If FI_GRP_MASTER has no rows, the list has no 'NA'
        ' entry either.
        If X_Str_SQL.Trim.ToUpper() = "FI_GRP_MASTER_WITH_NA" Then
            Str_SQL = "SELECT " & Add_Trim("GRP_CD") & " AS [Code]," & Add_Trim("GRP_SNAME") & " AS [NAME] "
            Str_SQL = Str_SQL & " FROM FI_GRP_MASTER "
            Str_SQL = Str_SQL & " UNION "
            Str_SQL = Str_SQL & " SELECT '0' AS [Code],'NA' AS [NAME] "
            Str_SQL = Str_SQL & " FROM FI_GRP_MASTER "
            Str_SQL = Str_SQL & " ORDER BY NAME"
        End If
        ' Parameter rows of type '00004' are appended to the stations with UNION ALL, so a name
        ' found in both sources appears twice.
        If X_Str_SQL.Trim.ToUpper() = "FI_STATIONMASTER" Then
            Str_SQL = "SELECT " & Add_Trim("StationID") & " AS [Code]," & Add_Trim("StationName") & " AS [NAME] "
            Str_SQL = Str_SQL & " FROM FI_StationMaster "
            Str_SQL = Str_SQL & " union all "
            Str_SQL = Str_SQL & " select para_code as [Code],para_name as [Name] from tbl_Combo_Parameter_table where Para_Type='00004'"
            Str_SQL = Str_SQL & " ORDER BY Name"
        End If
        ' Same as FI_STATIONMASTER with FI_Android_KD rows added in between. The combined list is
        ' sorted by Name.
        If X_Str_SQL.Trim.ToUpper() = "FI_KDS" Then
            Str_SQL = "SELECT " & Add_Trim("StationID") & " AS [Code]," & Add_Trim("StationName") & " AS [NAME] "
            Str_SQL = Str_SQL & " FROM FI_StationMaster "
            Str_SQL = Str_SQL & " union all "
            Str_SQL = Str_SQL & " select KD_NO as [Code],KD_Name as [Name] from FI_Android_KD "
            Str_SQL = Str_SQL & " union all "
            Str_SQL = Str_SQL & " select para_code as [Code],para_name as [Name] from tbl_Combo_Parameter_table where Para_Type='00004'"
            Str_SQL = Str_SQL & " ORDER BY Name"
        End If

        If X_Str_SQL.Trim.ToUpper() = "FI_GRP_MASTER2" Then
            Str_SQL = "SELECT " & Add_Trim("GRP_CD") & " AS [Code]," & Add_Trim("GRP_SNAME") & " AS [NAME] "
            Str_SQL = Str_SQL & " FROM FI_GRP_MASTER WHERE GRP_CD IN (SELECT GRP_CD FROM FI_ITMMAST) "
            Str_SQL = Str_SQL & " UNION ALL "
            ' This SELECT has no FROM, so '*NA*' appears even when no group is referenced by
            ' FI_ITMMAST.
            Str_SQL = Str_SQL & " SELECT '*NA' AS [Code],'*NA*' " & " AS [NAME] "
            Str_SQL = Str_SQL & " ORDER BY NAME"
        End If
        If X_Str_SQL.Trim.ToUpper() = "KITCHEN_MASTER" Then
            Str_SQL = "SELECT " & Add_Trim("kitchen_no") & " AS [Code]," & Add_Trim("Printer_Name") & " AS [NAME] "
            Str_SQL = Str_SQL & " FROM Kitchen_Master "
            Str_SQL = Str_SQL & " ORDER BY Kitchen_Name"
        End If
        If X_Str_SQL.Trim.ToUpper() = "REFNORECORD_SALE" Then
            Str_SQL = " select Type AS [Code]," & Add_Trim("Trancation_Type") & " as [NAME] from RefNoRecord where Document_Type='Sale' ORDER BY Trancation_Type"
        End If

        If X_Str_SQL.Trim.ToUpper() = "REFNORECORD_DO" Then
            Str_SQL = " select Type AS [Code]," & Add_Trim("Trancation_Type") & " as [NAME] from RefNoRecord where Document_Type='Delivery Order' ORDER BY Trancation_Type"
        End If

        If X_Str_SQL.Trim.ToUpper() = "LOC_MASTER" Then
            Str_SQL = " select " & Add_Trim("LOC_CODE") & " AS [Code]," & Add_Trim(" LOC_SNAME") & " as [NAME] "
            Str_SQL = Str_SQL & " from LOC_MASTER where GROUP_YN='N' ORDER BY LOC_SNAME"
        End If
        If X_Str_SQL.Trim.ToUpper() = "FI_POS_LOC_TO_IXBEVO_LOC_LINK_POS_LOC_CODE" Then
            ' The second column is aliased Location instead of NAME. That still works because
            ' binding takes the display member from column index 1. Code and display show the same
            ' value.
            Str_SQL = "select " & Add_Trim("POS_LOC_CODE") & " AS [Code]," & Add_Trim("POS_LOC_CODE") & " AS [Location] from FI_POS_LOC_TO_IXBEVO_LOC_LINK ORDER BY POS_LOC_CODE"
        End If

        If X_Str_SQL.Trim.ToUpper() = "PTMAST_DEBTOR" Then
            Str_SQL = " select PARTY_CD AS [Code]," & Add_Trim("PARTY_NM") & " as [NAME] "
            Str_SQL = Str_SQL & " from PTMAST where ACC_TYPE='DEBITOR' AND (Active_InActive <>'I' or Active_InActive is  null) ORDER BY PARTY_NM"
        End If
        If X_Str_SQL.Trim.ToUpper() = "CURRENCYMAST" Then
            ' The value member here is the conversion factor, so two currencies with equal factors
            ' share a value.
            Str_SQL = "select Conv_Factor as [Code]," & Add_Trim("Currency_Short_Name") & " as [Name] "
            Str_SQL = Str_SQL & " from CurrencyMast order by Currency_Short_Name"
        End If
        If X_Str_SQL.Trim.ToUpper() = "PTMAST_SALE" Then
            Str_SQL = "select B.ACC_CODE as [Code]," & Add_Trim("acc_code_desc") & " as [Name] from acccoderela a, acccodemast b "
            Str_SQL = Str_SQL & " where a.acc_code = b.acc_code and  "
            Str_SQL = Str_SQL & " a.level_text like '%00030%'   and  "
            Str_SQL = Str_SQL & " TYPE_GROUP_VENDOR='V'"
            Str_SQL = Str_SQL & " AND ACC_CODE_DESC NOT LIKE '%RETURN%'"
        End If
        If X_Str_SQL.Trim.ToUpper() = "TBL_BRANCH_MASTER" Then
            Str_SQL = " select BRANCH_CODE as [Code]," & Add_Trim("BRANCH_SNAME") & " as [Name] "
            Str_SQL = Str_SQL & " from TBL_BRANCH_MASTER where GROUP_YN<> 'Y' order by BRANCH_SNAME"
        End If
        If X_Str_SQL.Trim.ToUpper() = "COSTCENTER_MASTER" Then
            Str_SQL = " select COST_CODE as [Code]," & Add_Trim("COST_NAME") & " as [Name] "
            Str_SQL = Str_SQL & " from COSTCENTER_MASTER where GROUP_YN<> 'Y' order by COST_NAME"

        End If
        If X_Str_SQL.Trim.ToUpper() = "FI_CARD_TYPE_MASTER" Then
            Str_SQL = " select Card_ID as [Code]," & Add_Trim("Card_Name") & " as [Name] "
            Str_SQL = Str_SQL & " from FI_CARD_TYPE_MASTER where Status ='Active' order by Card_Name"
        End If

        ' This key fills only X_Combo and ends the method early, so the branches below are
        ' skipped. Three fixed categories come first, then each FI_Additional_Category name that
        ' is not one of them, compared trimmed and without regard to case. Example: rows "food "
        ' and "Snacks" give Beverage, Food, Tobacco, Snacks.
        If X_Str_SQL.Trim.ToUpper() = "CATEGORY MASTER" Then
            X_Combo.Items.Clear()
            X_Combo.Items.Add("Beverage")
            X_Combo.Items.Add("Food")
            X_Combo.Items.Add("Tobacco")
            Str_SQL = "select CName from FI_Additional_Category order by Cname"
            Ds = GetDataSet(Str_SQL, Str_Err, "", True)
            If Str_Err.Trim = "" Then
                If Ds.Tables(0).Rows.Count > 0 Then
                    For x As Int16 = 0 To Ds.Tables(0).Rows.Count - 1
                        If Ds.Tables(0).Rows(x)(0).ToString().Trim().ToUpper() = "BEVERAGE" Or Ds.Tables(0).Rows(x)(0).ToString().Trim().ToUpper() = "FOOD" Or Ds.Tables(0).Rows(x)(0).ToString().Trim().ToUpper() = "TOBACCO" Then
                            Continue For
                        Else
                            X_Combo.Items.Add(Ds.Tables(0).Rows(x)(0).ToString().Trim)
                        End If
                    Next
                End If
            End If
            ' The first item is always Beverage here, so index 0 exists even if the query fails.
            X_Combo.SelectedIndex = 0
            Ds.Dispose()
            Ds = Nothing
            Exit Sub
        End If

        ' The items are added without clearing first, so filling the same standard combo twice
        ' lists each entry twice. The C1 path clears its items first.
        If X_Str_SQL.Trim.ToUpper() = "ACTIVE_INACTIVE_ALL" Then
            If Not X_Combo Is Nothing Then
                X_Combo.Items.Add("Active")
                X_Combo.Items.Add("InActive")
                X_Combo.Items.Add("All")
                X_Combo.Text = "Active"
            Else
                ' A one-column DataTable serves as display, value and data member, so the selected
                ' value equals the visible text. This path is taken whenever X_Combo is Nothing.
                X_Combo_C1.ClearItems()
                Dim dt As New DataTable
                dt.Columns.Add("para01")
                dt.Rows.Add("Active")
                dt.Rows.Add("InActive")
                dt.Rows.Add("All")
                X_Combo_C1.DataSource = dt
                X_Combo_C1.DisplayMember = "para01"
                X_Combo_C1.ValueMember = "para01"
                X_Combo_C1.DataMember = "para01"
                X_Combo_C1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
                X_Combo_C1.Text = "Active"
            End If
        ElseIf X_Str_SQL.Trim.ToUpper() = "REPORT_FORMAT_OPTIONS" Then
            If Not X_Combo Is Nothing Then
                X_Combo.Items.Add("Grid")
                X_Combo.Items.Add("Report")
                X_Combo.Items.Add("Excel")
                X_Combo.Items.Add("Word")
                X_Combo.Items.Add("PDF")
                X_Combo.Items.Add("HTML")
                X_Combo.Items.Add("RichText")
                X_Combo.Items.Add("Printer")
            ElseIf Not X_Combo_C1 Is Nothing Then
                X_Combo_C1.ClearItems()
                ' The C1 list holds "Print" and no "Printer", while the standard list holds
                ' "Printer" and no "Print". Code that reads the choice must handle the kind of
                ' control it passed.
                Dim dt As New DataTable : dt.Columns.Add("para01") : dt.Rows.Add("Grid") : dt.Rows.Add("Print") : dt.Rows.Add("Report") : dt.Rows.Add("Excel") : dt.Rows.Add("Word")
                dt.Rows.Add("PDF")
                dt.Rows.Add("HTML")
                dt.Rows.Add("RichText")

                X_Combo_C1.DataSource = dt
                X_Combo_C1.DisplayMember = "para01"
                X_Combo_C1.ValueMember = "para01"
                X_Combo_C1.DataMember = "para01"
                X_Combo_C1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
                X_Combo_C1.Text = "Grid"
            End If
        ElseIf X_Str_SQL.Trim.ToUpper() = "TYPE_OF_SEARCH" Then
            ' Both controls are filled when both are passed, because these are two separate Ifs.
            ' The standard combo is forced to DropDownList whatever X_ComboBoxStyle was.
            If Not X_Combo Is Nothing Then
                X_Combo.Items.Add("Straight")
                X_Combo.Items.Add("Gloable")
                X_Combo.SelectedIndex = 0
                X_Combo.DropDownStyle = ComboBoxStyle.DropDownList
            End If
            If Not X_Combo_C1 Is Nothing Then
                X_Combo_C1.ClearItems()
                Dim dt As New DataTable : dt.Columns.Add("para01") : dt.Rows.Add("Straight") : dt.Rows.Add("Gloable")
                X_Combo_C1.DataSource = dt
                X_Combo_C1.DisplayMember = "para01"
                X_Combo_C1.ValueMember = "para01"
                X_Combo_C1.DataMember = "para01"
                X_Combo_C1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
                X_Combo_C1.Text = "Straight"
            End If
        Else
            ' Any key not handled above, or raw SQL, lands here. Nothing is done when only a
            ' C1Combo is passed.
            If Not X_Combo Is Nothing Then
                If Str_SQL.Trim() = "" Then Str_SQL = X_Str_SQL
                Ds = GetDataSet(Str_SQL, Str_Err, "", True)
                If Str_Err.Trim <> "" Then
                    ' On failure the error text is shown as the combo's first item, and the combo
                    ' is left unbound.
                    X_Combo.Items.Insert(0, Str_Err)
                    Exit Sub
                Else
                    X_Combo.DropDownStyle = X_ComboBoxStyle
                    X_Combo.DataSource = Ds.Tables(0)
                    ' The query must return at least two columns; column 0 becomes the value and
                    ' column 1 the displayed text.
                    X_Combo.ValueMember = Ds.Tables(0).Columns(0).ColumnName
                    X_Combo.DisplayMember = Ds.Tables(0).Columns(1).ColumnName
                    Ds.Dispose()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the drop-down entries of grid column Tcol as a pipe-separated ComboList and always
    ''' returns "". A non-empty X_Type takes priority over X_Str_SQL: the type's Location_List from
    ''' RefNoRecord is used, and an empty list falls back to the company's LOC_CODE as the only
    ''' entry.
    ''' </summary>
    Function M_Proc_Fill_Combo_Box_FOR_FGrid(ByVal X_Str_SQL As String, ByVal X_fg1 As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Tcol As Integer, ByVal X_Type As String) As String
        Dim X_NameList As String = "", Str_Err As String = "", T As New DataSet, Y As Boolean = False
        If X_Type <> "" Then
            ' Single quotes in the type are doubled so they stay inside the SQL string literal.
            ' X_Str_SQL is overwritten here; if no RefNoRecord row matches, the later query step
            ' reruns this same statement and the column gets an empty ComboList.
            X_Str_SQL = "select Location_List from RefNoRecord where Type ='" & X_Type.Replace("'", "''") & "' "
            T = GetDataSet(X_Str_SQL, Str_Err, "", True)
            If T.Tables(0).Rows.Count > 0 Then
                If Not T.Tables(0).Rows(0)(0).ToString().Trim() = "" Then
                    ' Location_List is semicolon-separated. Each part is trimmed and joined with
                    ' pipes, so "A; B ;C" becomes "A|B|C".
                    Dim Ar() = T.Tables(0).Rows(0)(0).ToString().Split(";"), Loc_Line As String = T.Tables(0).Rows(0)(0).ToString().Trim(), strArray As String = ""
                    For x As Int16 = 0 To UBound(Ar)
                        strArray = strArray & Ar(x).Trim() & "|"
                    Next
                    ' This drops the trailing pipe that the loop adds after the last entry.
                    Y = True : strArray = strArray.Remove(strArray.Length - 1, 1)
                    X_fg1.Cols(Tcol).ComboList = strArray
                Else
                    Y = True
                    X_fg1.Cols(Tcol).ComboList = M_Company_Data.LOC_CODE.Trim
                End If
            End If
        End If
        If Y = True Then Return ""
        ' Unlike the main fill method, this key match is exact and case-sensitive. Only the first
        ' column of the query is used.
        If X_Str_SQL = "LOC_MASTER" Then X_Str_SQL = "select loc_sname from loc_master where GROUP_YN='N' order by loc_sname"
        T = GetDataSet(X_Str_SQL, Str_Err, "", True)
        X_NameList = ""
        For x As Int16 = 0 To T.Tables(0).Rows.Count - 1
            X_NameList = X_NameList & T.Tables(0).Rows(x)(0).ToString.Trim & "|"
        Next
        ' This removes the trailing pipe. With no rows the list stays "" and the column gets an
        ' empty ComboList.
        If Not X_NameList.Trim = "" Then X_NameList = X_NameList.Remove(X_NameList.Trim.Length - 1, 1)
        X_fg1.Cols(Tcol).ComboList = X_NameList
        T = Nothing : Return ""
    End Function

    ''' <summary>
    ''' Wraps a column expression in the trim call the back end understands: Trim(x) for Access,
    ''' RTrim((ltrim(x))) otherwise. For example, "GRP_CD" becomes "RTrim((ltrim(GRP_CD)))" on the
    ''' non-Access path. Because the argument is ByRef, a variable passed in is also overwritten
    ''' with the wrapped text.
    ''' </summary>
    Function Add_Trim(ByRef X_Para As String) As String
        If M_MS_Access_Database Then
            X_Para = "Trim(" & X_Para.Trim & ")"
        Else
            X_Para = "RTrim((ltrim(" & X_Para.Trim & ")))"
        End If
        Return X_Para
    End Function

    ''' <summary>
    ''' Appends one space only for Access. Because the argument is ByRef, a variable passed in is
    ''' changed as well as returned.
    ''' </summary>
    Function Add_Space(ByRef X_Para As String) As String
        If M_MS_Access_Database = True Then X_Para = X_Para & " "
        Return X_Para
    End Function

    ''' <summary>
    ''' Decimal places default to 2, X_Decimal replaces that only when it is zero or more, and
    ''' "Rate" then overrides both with Rate_Decimal from the first fi_company_master row. Example:
    ''' X_Decimal -1 with type "Qty" gives 2 places. Maximum is set before Minimum, so X_Min must
    ''' not exceed X_Max.
    ''' </summary>
    Sub M_Proc_Format_NumericText(ByRef X_Db As NumericUpDown, ByVal X_Max As Long, ByVal X_Min As Integer, ByVal X_Decimal As Int16, ByVal ObjectNameType As String)
        Dim X_Sql_Str As String = "", str_err As String = "", V_Data_Set As New DataSet()
        X_Db.DecimalPlaces = 2 : X_Db.Maximum = X_Max : X_Db.Minimum = X_Min : X_Db.ThousandsSeparator = True
        If X_Decimal >= 0 Then X_Db.DecimalPlaces = X_Decimal
        If ObjectNameType = "Rate" Then
            X_Sql_Str = "select Rate_Decimal from fi_company_master"
            V_Data_Set = GetDataSet(X_Sql_Str, str_err, "", True)
            If str_err.Trim = "" Then
                ' The trimmed text is assigned to the Integer property through Visual Basic's
                ' implicit conversion. If the query fails or returns no rows, the earlier setting
                ' is kept.
                If V_Data_Set.Tables(0).Rows.Count > 0 Then X_Db.DecimalPlaces = V_Data_Set.Tables(0).Rows(0)(0).ToString().Trim()
            End If
            V_Data_Set.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The message box with an OK button, under PrisaTro's title.
    ''' </summary>
    Friend Sub Show_Message(ByVal X_Message As String)
        ' ShowDialog blocks until the user closes the box. A form shown modally is not disposed on
        ' close, hence the explicit Dispose.
        Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Message, "", True)
        X_MsgBox.ShowDialog()
        X_MsgBox.Dispose()
    End Sub

End Module
