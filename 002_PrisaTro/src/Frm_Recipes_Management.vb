''' <summary>
''' This form imports recipe links between menu item codes and raw item codes from a pasted grid,
''' and lists existing links, menu items with no recipe, and a recipe status summary. An import runs
''' from the button click to Import_Bom_For_Menu_Item, which shows the shared import dialog and
''' validates its grid with Check_Import_Data. It then copies the rows into a DataTable, converts
''' the data set to XML and passes it to a PrisaTroTrans transaction with the "ADD" action. The
''' constructor keeps the connection settings in XX_ fields for that transaction and also copies the
''' user name, password, Access flag and database path into M_ globals. The three list buttons each
''' build a SQL query, load it with GetDataSet and show the result in a non-modal Frm_Help window.
''' </summary>
Public Class Frm_Recipes_Management
    Dim XX_Import_Data As Boolean
    ''' <summary>
    ''' Declares three grid columns in the same order the import reads them by index: 0 is the menu
    ''' item code, 1 is the raw item code and 2 is the conversion factor.
    ''' </summary>
    Dim X_Grid_Column_Import_Recipe = "Menu Item Code:C;Raw Item Code:C;Conversion Factor:N:D4"

    ''' <summary>
    ''' One tab-separated example row with a value for each of the three declared columns, in order.
    ''' </summary>
    Dim X_Grid_Column_Import_Recipe_Sample = "Z00001" & Chr(9) & _
                                             "R000001" & Chr(9) & _
                                             "1.5"

    ''' <summary>
    ''' Created once per form instance and reused for every import, which is why its grid is cleared
    ''' and resized after each use in Import_Bom_For_Menu_Item.
    ''' </summary>
    Dim X_Form_Recipe As New Frm_Import_Standard_Form("Import Sheet for Restaurant Menu Items", _
                                                      X_Grid_Column_Import_Recipe, _
                                                      X_Grid_Column_Import_Recipe_Sample)

    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String
    Dim X_First_Load_KI As Boolean = True

    Sub New(x_pos_local As Boolean, _
            X_IXBEVO_User_Name As String, _
            X_IXBEVO_User_Password As String, _
            X_Db_Type As String, _
            X_DB_Name As String, _
            X_SQL_SERVER_NM As String, _
            X_Loc_Code As String)

        ' This call is required by the designer.
        InitializeComponent()
        XX_Loc_Code = X_Loc_Code
        XX_POS_Local = x_pos_local
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        M_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        M_IXBEVO_User_Password = X_IXBEVO_User_Password

        XX_Db_Type = X_Db_Type
        ' Only the exact string "ACCESS" sets the Access flag; any other value, including an empty
        ' type, is treated as not Access.
        If XX_Db_Type = "ACCESS" Then
            M_MS_Access_Database = True
        Else
            M_MS_Access_Database = False
        End If

        XX_DB_Name = X_DB_Name
        ' The database name is stored as the Access path whatever the database type is.
        M_IXBEVO_DB_Path_For_access = XX_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Cmd_MBImport_Recipe_Click(sender As Object, e As EventArgs) Handles Cmd_MBImport_Recipe.Click
        Import_Bom_For_Menu_Item()
    End Sub

    Private Sub Import_Bom_For_Menu_Item()

        ' Import only writes links between codes, so the menu item and raw item must already exist
        ' before their recipe line is added.
        MsgBox("Please ensure that Menu Item and Raw material item should be define before define recipe.....!", _
               MsgBoxStyle.Information)
        ' ==============================================================================================
        Dim X_Received_Data As String = ""
        Dim X_Result As String = ""

        Dim X_Trans_Data As String = ""
        Dim X_Err_Data As String = ""

        Dim X_Item_Cd As String = ""
        '****************************************************************************************
        '==================== Ready for import data ===========================================     
        '****************************************************************************************

        '------------------------------------------------------------------------------
        X_Form_Recipe.ShowDialog()
        ' Both the data set and the table are named after the link table that the transaction
        ' writes.
        Dim W_Ds1 As New DataSet("FI_ITMMAST_LINK_IXBEVO_ITMMAST")
        Dim W_Tb1 As New DataTable("FI_ITMMAST_LINK_IXBEVO_ITMMAST")
        '------------------------------------------------------------------------------
        W_Tb1.Columns.Add(New DataColumn("ITEM_CD", GetType(String)))
        W_Tb1.Columns.Add(New DataColumn("IXBEVO_ITEM_CD", GetType(String)))
        W_Tb1.Columns.Add(New DataColumn("CONVERSION_FACTOR", GetType(Decimal)))
        ' This column is not in the import grid; every imported row gets "Y".
        W_Tb1.Columns.Add(New DataColumn("Deduct_BOM_Y_N", GetType(String)))
        '------------------------------------------------------------------------------

        If X_Form_Recipe.X_Retutn_Value = True Then
            '-----------------------------------------------------------
            If Check_Import_Data(X_Form_Recipe.fg1, X_Result) = False Then
                MsgBox(X_Result, _
                       MsgBoxStyle.Information Or _
                       MsgBoxStyle.OkOnly, M_MsgBox_Title)
                Exit Sub
            End If

            ' Row 0 is the grid header, so data starts at row 1; the grid is sized to 5000 rows,
            ' which stays within the Short counter's range.
            For K1 As Short = 1 To X_Form_Recipe.fg1.Rows.Count - 1
                Dim W_Row As DataRow = W_Tb1.NewRow
                '------------------------------------------------------------------------
                If M_Proc_C1_Get_data_From_Cell(X_Form_Recipe.fg1.Rows(K1), 0).ToString.Trim <> "" Then
                    '------------------------------------------------------------------------------
                    W_Row("ITEM_CD") = X_Form_Recipe.fg1(K1, 0).ToString.Trim    '0
                    ' Cells are read directly here because Check_Import_Data has already rejected
                    ' empty code and factor cells for every row before the first blank one.
                    W_Row("IXBEVO_ITEM_CD") = X_Form_Recipe.fg1(K1, 1).ToString.Trim   '1
                    ' The trimmed text goes into a Decimal column, so the DataRow converts it, for
                    ' example "1.5" becomes 1.5; text that cannot be converted makes this
                    ' assignment throw.
                    W_Row("CONVERSION_FACTOR") = X_Form_Recipe.fg1(K1, 2).ToString.Trim   '2
                    '------------------------------------------------------------------------------
                    W_Row("Deduct_BOM_Y_N") = "Y"
                    '------------------------------------------------------------------------------
                    W_Tb1.Rows.Add(W_Row)

                Else
                    ' This uses the same stop rule as Check_Import_Data, so rows after the first
                    ' blank menu code are neither validated nor imported.
                    Exit For
                End If
            Next

            '------------------------------------------------------------------------------   
            W_Ds1.Tables.Add(W_Tb1)
            '------------------------------------------------------------------------------

            '------------------------------------------------------------------------------
            If X_Err_Data.Trim <> "" Then
                Clipboard.SetText(X_Err_Data.Trim, TextDataFormat.Text)

                MsgBox("Error : " & vbCrLf & _
                            X_Err_Data & vbCrLf & _
                            " Already copied in clip board", _
                            MsgBoxStyle.Exclamation Or _
                            MsgBoxStyle.OkOnly, M_MsgBox_Title)
            End If
            '------------------------------------------------------------------------------
            XX_Import_Data = False

            ' Setting the count to 1 leaves only the header and drops all pasted rows, then 5000
            ' restores empty rows so the next use of the shared dialog starts blank.
            X_Form_Recipe.fg1.Rows.Count = 1
            X_Form_Recipe.fg1.Rows.Count = 5000

        Else
            ' The cancel path clears the grid the same way, so data from a cancelled import does
            ' not reappear next time.
            X_Form_Recipe.fg1.Rows.Count = 1
            X_Form_Recipe.fg1.Rows.Count = 5000
            ' A cancelled dialog ends here before any database work.
            Exit Sub
        End If


        ' ==============================================================================================
        Dim X_Prisatro_Tran As New PrisaTroTrans(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")

        Dim X_Msg_Return As String = ""
        Dim X_XML_Description As String = ""
        '=============================================================================
        X_XML_Description = M_Proc_DataTable_XML(W_Ds1)
        If X_Prisatro_Tran.M_Proc_Transaction_FI_ITMMAST_LINK_IXBEVO_ITMMAST(X_XML_Description, "ADD", X_Msg_Return) = False Then
            ' A failure shows the transaction's returned message as a warning; on success the same
            ' message is shown as information.
            MsgBox(X_Msg_Return, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        Else
            MsgBox(X_Msg_Return, MsgBoxStyle.Information, M_MsgBox_Title)

        End If
        '=============================================================================


    End Sub
    ''' <summary>
    ''' Scanning stops at the first row whose column 0 cell is blank. Column 1 and columns 2 to 4 are
    ''' required, but only those present in the grid are checked. Every empty cell is collected, so one
    ''' message lists them all, using grid indexes where row 1 is the first data row.
    ''' </summary>
    Private Function Check_Import_Data(fg1 As C1.Win.C1FlexGrid.C1FlexGrid, ByRef X_Result As String) As Boolean
        ' Stays True only if no empty required cell is found, so the caller gets one pass or fail
        ' result for the whole grid.
        Dim X_Do_Import As Boolean = True
        Dim W_Return_Err_Stock As String = ""
        '------------------------------------------------------------------------------------------------------------
        For K1 As Short = 1 To fg1.Rows.Count - 1
            If M_Proc_C1_Get_data_From_Cell(fg1.Rows(K1), 0).ToString.Trim <> "" Then
                ' Unlike column 0, this cell is compared to "" without trimming, so a cell holding
                ' only spaces passes this check.
                If M_Proc_C1_Get_data_From_Cell(fg1.Rows(K1), 1) = "" Then
                    W_Return_Err_Stock = W_Return_Err_Stock + vbCrLf + "Please enter Data at Row : " + K1.ToString.Trim + " Col : 1"
                    X_Do_Import = False
                End If
                ' The loop stops at the grid's last column, so with the three import columns only
                ' column 2 is checked. For example, a missing factor in the third data row adds
                ' "Please enter Data at Row : 3 Col : 2".
                For K2 As Short = 2 To fg1.Cols.Count - 1
                    If K2 = 2 Or _
                                K2 = 3 Or _
                                K2 = 4 Then
                        If M_Proc_C1_Get_data_From_Cell(fg1.Rows(K1), K2) = "" Then
                            W_Return_Err_Stock = W_Return_Err_Stock + vbCrLf + "Please enter Data at Row : " + K1.ToString.Trim + " Col : " + K2.ToString.Trim
                            X_Do_Import = False
                        End If
                    End If
                Next K2
            Else
                ' A blank menu code ends validation, matching the stop rule used when the rows are
                ' copied.
                Exit For
            End If
        Next K1
        ' Each message is prefixed with a line break, so a non-empty result starts with vbCrLf.
        X_Result = W_Return_Err_Stock
        Return X_Do_Import
        '------------------------------------------------------------------------------------------------------------
    End Function

    Private Sub Cmd_MBExport_Recipe_Click(sender As Object, e As EventArgs) Handles Cmd_MBExport_Recipe.Click
        Dim W_Sql_Sp_Statement As String = ""
        Dim W_Error_In_Err As String = ""
        Dim W_Ds1 As New DataSet

        ' The comma join with FI_ITMMAST lists only link rows whose menu item exists in that
        ' table. The raw item's name and unit come from correlated lookups in ITMMAST, which give
        ' NULL when the raw code is not found there. Rows are sorted by menu code, then raw item
        ' name.
        W_Sql_Sp_Statement = " SELECT A.ITEM_CD,ITEM_DESC,UNIT,SALE_PRICE"
        W_Sql_Sp_Statement += ",IXBEVO_ITEM_CD AS [RawCode]"
        W_Sql_Sp_Statement += ",(SELECT ITEM_DESC FROM ITMMAST WHERE ITEM_CD  = A.IXBEVO_ITEM_CD) AS [RawName]"
        W_Sql_Sp_Statement += ",CONVERSION_FACTOR"
        W_Sql_Sp_Statement += ",(SELECT UNIT FROM ITMMAST WHERE ITEM_CD  = A.IXBEVO_ITEM_CD) AS [UOM]"
        W_Sql_Sp_Statement += ",(SELECT GRP_SNAME FROM FI_GRP_MASTER WHERE GRP_CD = B.GRP_CD) AS [GroupName]"
        W_Sql_Sp_Statement += " FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST  a, FI_ITMMAST B  WHERE A.ITEM_CD = B.ITEM_CD "
        W_Sql_Sp_Statement += " order by a.item_cd,[RawName] "
        '-----------------------------------
        W_Ds1 = GetDataSet(W_Sql_Sp_Statement, _
                                    W_Error_In_Err, "", True)
        '-----------------------------------
        Dim X_Help As New Frm_Help("Receipt List", _
                           W_Sql_Sp_Statement, _
                           Nothing, Nothing, Me.Name, W_Ds1)
        ' Show is non-modal, so this form stays usable while the list is open.
        X_Help.Show()
    End Sub

    Private Sub Cmd_MB_Not_Define_BOM_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Not_Define_BOM.Click
        Dim W_Sql_Sp_Statement As String = ""
        Dim W_Error_In_Err As String = ""
        Dim W_Ds1 As New DataSet

        ' Lists menu items that have no row in the link table, limited to items with
        ' BAR_CODE_NON_BAR_CODE = 'B'.
        W_Sql_Sp_Statement = " SELECT ITEM_CD,ITEM_DESC,UNIT,SALE_PRICE"
        W_Sql_Sp_Statement += ",(SELECT GRP_SNAME FROM FI_GRP_MASTER WHERE GRP_CD = A.GRP_CD) AS [GroupName]"
        W_Sql_Sp_Statement += " FROM FI_ITMMAST A"
        W_Sql_Sp_Statement += " where item_cd not in (select distinct item_cd from FI_ITMMAST_LINK_IXBEVO_ITMMAST)"
        W_Sql_Sp_Statement += " and BAR_CODE_NON_BAR_CODE='B'"
        '-----------------------------------
        W_Ds1 = GetDataSet(W_Sql_Sp_Statement, _
                                    W_Error_In_Err, "", True)
        '-----------------------------------
        Dim X_Help As New Frm_Help("Receipt List", _
                           W_Sql_Sp_Statement, _
                           Nothing, Nothing, Me.Name, W_Ds1)
        X_Help.Show()
    End Sub

    Private Sub Frm_Recipes_Management_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Resize_Form(Me)

    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        Me.Dispose()
    End Sub

    Private Sub Cmd_Receipe_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_Receipe_Summary.Click
        Dim W_Sql_Sp_Statement As String = ""
        Dim W_Error_In_Err As String = ""
        Dim W_Ds1 As New DataSet

        ' The temporary table name is built from the current user name, which separates it from
        ' other users' summary runs.
        Dim X_Int_Temp_table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "ReceipeSummary")
        '-------------------------------
        W_Sql_Sp_Statement = "Select item_cd As [MenuCode]"
        W_Sql_Sp_Statement += ",item_desc As [MenuName]"
        W_Sql_Sp_Statement += ",Unit"
        ' The 15-space placeholder makes SELECT INTO create a text column wide enough for the
        ' later 'NOT DEFINE' and 'DEFINE' values.
        W_Sql_Sp_Statement += ",'               ' as [Receipe]"
        ' Counts this menu item's raw item links; this count decides the Receipe value set by the
        ' later updates.
        W_Sql_Sp_Statement += ",(SELECT count(*) FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST WHERE item_cd=a.item_cd) as [DefineRawCodeCount]"
        W_Sql_Sp_Statement += ",BAR_CODE_NON_BAR_CODE"
        W_Sql_Sp_Statement += ",type_of_item as [Category]"
        W_Sql_Sp_Statement += ",ACTIVE_INACTIVE AS [Status]"
        W_Sql_Sp_Statement += ",(select grp_sname from FI_GRP_MASTER where grp_cd=a.grp_cd) as [GroupName] "
        '-------------------------------
        W_Sql_Sp_Statement += " into " & X_Int_Temp_table
        ' SELECT INTO creates the temporary table, and every menu item is included whether or not
        ' it has links. The two updates then fill Receipe from the count, so a count of 0 gives
        ' 'NOT DEFINE' and a count of 3 gives 'DEFINE'. The rows are read into the data set before
        ' the table is dropped.
        W_Sql_Sp_Statement += " From fi_itmmast a Order By item_desc"
        '-------------------------------
        ExecuteSQL(W_Sql_Sp_Statement, _
                   W_Error_In_Err)
        '------------------------------------------
        W_Sql_Sp_Statement = "update " & X_Int_Temp_table & " set Receipe='NOT DEFINE' where DefineRawCodeCount=0"
        '-------------------------------
        ExecuteSQL(W_Sql_Sp_Statement, _
                   W_Error_In_Err)
        '------------------------------------------
        W_Sql_Sp_Statement = "update " & X_Int_Temp_table & " set Receipe='DEFINE' where DefineRawCodeCount>0"
        '-------------------------------
        ExecuteSQL(W_Sql_Sp_Statement, _
                   W_Error_In_Err)
        '------------------------------------------
        W_Sql_Sp_Statement = "SELECT * from " & X_Int_Temp_table
        '-----------------------------------
        W_Ds1 = GetDataSet(W_Sql_Sp_Statement, _
                                    W_Error_In_Err, "", True)
        '-------------------------------
        W_Sql_Sp_Statement = "drop table " & X_Int_Temp_table
        '-------------------------------
        ExecuteSQL(W_Sql_Sp_Statement, _
                   W_Error_In_Err)

        '-----------------------------------
        Dim X_Help As New Frm_Help("Receipt List", _
                           W_Sql_Sp_Statement, _
                           Nothing, Nothing, Me.Name, W_Ds1)
        ' The data set was loaded before the drop, so the window still has its rows after the
        ' temporary table is gone.
        X_Help.Show()
    End Sub
End Class
