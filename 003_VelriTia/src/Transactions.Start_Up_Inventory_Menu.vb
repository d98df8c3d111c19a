' Seeds the menu table with one inventory items group and three entries beneath it by building and
' running four INSERT statements in order. Each statement is assembled in the class-level
' M_Sql_String field and handed to ExecuteSQL along with one error variable that all four calls
' share. The first row is the group. The other three name it as their parent and extend its level
' path with their own menu name.
Imports System.Data.SqlClient
Imports Newtonsoft.Json

Partial Public Class Transactions

    ''' <summary>
    ''' Runs its inserts with no checks first, so calling it again submits the same four rows again;
    ''' how duplicates are handled rests with the table and ExecuteSQL.
    ''' </summary>
    Private Sub Update_Databse_Start_Up_ITEM_INVENTORY_MASTER()
        ' The same variable is handed to all four ExecuteSQL calls in turn.
        Dim M_Error As String = ""

        'MASTER
        M_Sql_String = "Insert into tbl_pr_menu_master("
        ' Ten columns are listed here, and the values below must follow in the same order and
        ' count, because they are positional literals rather than parameters.
        M_Sql_String = M_Sql_String & "Menu_Name"
        M_Sql_String = M_Sql_String & ",Description"
        M_Sql_String = M_Sql_String & ",Module_Name"
        M_Sql_String = M_Sql_String & ",Parent_Name"
        M_Sql_String = M_Sql_String & ",Tool_Tip"
        M_Sql_String = M_Sql_String & ",Depth"
        M_Sql_String = M_Sql_String & ",SortOrder"
        M_Sql_String = M_Sql_String & ",Module_type"
        M_Sql_String = M_Sql_String & ",Group_Y_N"
        M_Sql_String = M_Sql_String & ",level_text) values ("
        M_Sql_String = M_Sql_String & "'Mnu_Itmmast_Masters'"
        M_Sql_String = M_Sql_String & ",'Inventory Items Masters'"
        M_Sql_String = M_Sql_String & ",'Account'"
        M_Sql_String = M_Sql_String & ",'Master'"
        M_Sql_String = M_Sql_String & ",'Inventory Items Masters'"
        ' Depth 1 and Group_Y_N 'Y' mark this row as the group node, and its Module_type is 'Sub
        ' Menu' rather than the 'Master' used by its children.
        M_Sql_String = M_Sql_String & ",1"
        M_Sql_String = M_Sql_String & ",160"
        M_Sql_String = M_Sql_String & ",'Sub Menu'"
        M_Sql_String = M_Sql_String & ",'Y'"
        ' The level path is the Parent_Name value followed by a backslash and this row's
        ' Menu_Name.
        M_Sql_String = M_Sql_String & ",'Master\Mnu_Itmmast_Masters'"
        M_Sql_String = M_Sql_String & ")"
        Call ExecuteSQL(M_Sql_String, M_Error)

        'MASTER
        M_Sql_String = "Insert into tbl_pr_menu_master("
        M_Sql_String = M_Sql_String & "Menu_Name"
        M_Sql_String = M_Sql_String & ",Description"
        M_Sql_String = M_Sql_String & ",Module_Name"
        M_Sql_String = M_Sql_String & ",Parent_Name"
        M_Sql_String = M_Sql_String & ",Tool_Tip"
        M_Sql_String = M_Sql_String & ",Depth"
        M_Sql_String = M_Sql_String & ",SortOrder"
        M_Sql_String = M_Sql_String & ",Module_type"
        M_Sql_String = M_Sql_String & ",Group_Y_N"
        M_Sql_String = M_Sql_String & ",level_text"
        M_Sql_String = M_Sql_String & ") values ("
        ' First child: Parent_Name below matches the Menu_Name of the group row above, and Depth
        ' rises to 2.
        M_Sql_String = M_Sql_String & "'Mnu_Itmmast'"
        M_Sql_String = M_Sql_String & ",'Items Master'"
        M_Sql_String = M_Sql_String & ",'Account'"
        M_Sql_String = M_Sql_String & ",'Mnu_Itmmast_Masters'"
        M_Sql_String = M_Sql_String & ",'Items Master (INVENTORY)'"
        M_Sql_String = M_Sql_String & ",2"
        ' Child SortOrder values run 50, 70 and 90, leaving gaps of 20 between siblings.
        M_Sql_String = M_Sql_String & ",50"
        M_Sql_String = M_Sql_String & ",'Master'"
        M_Sql_String = M_Sql_String & ",'N'"
        ' Built as the group's path 'Master\Mnu_Itmmast_Masters' plus '\Mnu_Itmmast', which keeps
        ' it consistent with this row's Parent_Name and Menu_Name.
        M_Sql_String = M_Sql_String & ",'Master\Mnu_Itmmast_Masters\Mnu_Itmmast'"
        M_Sql_String = M_Sql_String & ")"
        Call ExecuteSQL(M_Sql_String, M_Error)

        'MASTER
        M_Sql_String = "Insert into tbl_pr_menu_master("
        M_Sql_String = M_Sql_String & "Menu_Name"
        M_Sql_String = M_Sql_String & ",Description"
        M_Sql_String = M_Sql_String & ",Module_Name"
        M_Sql_String = M_Sql_String & ",Parent_Name"
        M_Sql_String = M_Sql_String & ",Tool_Tip"
        M_Sql_String = M_Sql_String & ",Depth"
        M_Sql_String = M_Sql_String & ",SortOrder"
        M_Sql_String = M_Sql_String & ",Module_type"
        M_Sql_String = M_Sql_String & ",Group_Y_N"
        M_Sql_String = M_Sql_String & ",level_text"
        M_Sql_String = M_Sql_String & ") values ("
        ' Second child, with the same parent, depth and flags; only the names, description,
        ' tooltip, sort order and path differ.
        M_Sql_String = M_Sql_String & "'Mnu_Itmmast_UPDATE_BARCODE'"
        M_Sql_String = M_Sql_String & ",'Update Bar Code In Items Master'"
        M_Sql_String = M_Sql_String & ",'Account'"
        M_Sql_String = M_Sql_String & ",'Mnu_Itmmast_Masters'"
        M_Sql_String = M_Sql_String & ",'Update Bar Code In Items Master'"
        M_Sql_String = M_Sql_String & ",2"
        M_Sql_String = M_Sql_String & ",70"
        M_Sql_String = M_Sql_String & ",'Master'"
        M_Sql_String = M_Sql_String & ",'N'"
        M_Sql_String = M_Sql_String & ",'Master\Mnu_Itmmast_Masters\Mnu_Itmmast_UPDATE_BARCODE'"
        M_Sql_String = M_Sql_String & ")"
        Call ExecuteSQL(M_Sql_String, M_Error)

        'MASTER
        M_Sql_String = "Insert into tbl_pr_menu_master("
        M_Sql_String = M_Sql_String & "Menu_Name"
        M_Sql_String = M_Sql_String & ",Description"
        M_Sql_String = M_Sql_String & ",Module_Name"
        M_Sql_String = M_Sql_String & ",Parent_Name"
        M_Sql_String = M_Sql_String & ",Tool_Tip"
        M_Sql_String = M_Sql_String & ",Depth"
        M_Sql_String = M_Sql_String & ",SortOrder"
        M_Sql_String = M_Sql_String & ",Module_type"
        M_Sql_String = M_Sql_String & ",Group_Y_N"
        M_Sql_String = M_Sql_String & ",level_text"
        M_Sql_String = M_Sql_String & ") values ("
        ' Third child, following the same pattern with SortOrder 90, so it sorts after the barcode
        ' entry's 70.
        M_Sql_String = M_Sql_String & "'Mnu_Itmmast_UPDATE_Loyalty_Points'"
        M_Sql_String = M_Sql_String & ",'Update Loyalty Points In Items Master'"
        M_Sql_String = M_Sql_String & ",'Account'"
        M_Sql_String = M_Sql_String & ",'Mnu_Itmmast_Masters'"
        M_Sql_String = M_Sql_String & ",'Update Loyalty Points In Items Master'"
        M_Sql_String = M_Sql_String & ",2"
        M_Sql_String = M_Sql_String & ",90"
        M_Sql_String = M_Sql_String & ",'Master'"
        M_Sql_String = M_Sql_String & ",'N'"
        M_Sql_String = M_Sql_String & ",'Master\Mnu_Itmmast_Masters\Mnu_Itmmast_UPDATE_Loyalty_Points'"
        M_Sql_String = M_Sql_String & ")"
        ' Last insert; the method returns after it without reading M_Error.
        Call ExecuteSQL(M_Sql_String, M_Error)
    End Sub

End Class
