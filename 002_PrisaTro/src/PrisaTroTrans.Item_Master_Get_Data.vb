' Fetches one item master record by item code, falling back to a barcode match, and returns it in
' a DataSet for the caller. It first reads FI_Itmmast by item_cd. If no row matches, it looks the
' input up as a BarCode and calls itself with the item code it finds. Unless X_POS_Local is True,
' it then adds a per-branch table of flags, prices and status from FI_LOC_MASTER and
' FI_Itmmast_location, and a table of linked ITMMAST items. After each GetDataSet call, a
' non-blank error message ends the function with False.
Imports DormeFenLib001
Imports System.Drawing.Drawing2D
Imports System.Printing
Imports VelriTia

Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Returns True with X_Return_Ds holding table FI_ITMMAST. When X_POS_Local is False, it also
    ''' holds FI_ITMMAST_LOCATION (one row per branch) and FI_ITMMAST_LINK_IXBEVO_ITMMAST (linked
    ''' stock items). On the failure paths below, X_Return_Ds is left unassigned and
    ''' X_Return_Message carries the reason.
    ''' </summary>
    Public Function M_Proc_FI_Itmmast_GETDATA(ByVal x_Item_Cd As String, ByRef X_Return_Message As String, ByRef X_Return_Ds As DataSet, ByVal X_POS_Local As Boolean) As Boolean
        ' X_Msg_Error starts blank because every check after a GetDataSet call treats any
        ' non-blank value as a failure.
        Dim X_Sql_Stmt, X_Msg_Error As String
        X_Msg_Error = ""
        ' X_Item is a scratch DataSet, reused for the location query and then the link query; each
        ' result is copied out before the next query overwrites it.
        Dim X_Item As New DataSet
        ' This named instance is replaced by the first GetDataSet result, so the returned DataSet
        ' takes its name from whatever GetDataSet builds.
        Dim X_Return_Data As New DataSet("FI_ITMMAST")
        ' The result defaults to False, so any Exit Function before the final assignment reports
        ' failure.
        M_Proc_FI_Itmmast_GETDATA = False
        ' A code of only spaces counts as empty, since it is trimmed before the test.
        If x_Item_Cd.Trim = "" Then
            X_Return_Message = "Please provide item code.............!"
            M_Proc_FI_Itmmast_GETDATA = False
            Exit Function
        End If
        ' Doubling single quotes keeps the value inside the SQL string literal, so O'NEIL becomes
        ' O''NEIL. The same escaped, trimmed value is used in every query below.
        Dim X_Item_Cd_Sql As String = x_Item_Cd.Trim.Replace("'", "''")
        X_Sql_Stmt = " select "
        X_Sql_Stmt = X_Sql_Stmt & "ITEM_CD, ITEM_DESC, UNIT, Rate, SALE_PRICE"
        X_Sql_Stmt = X_Sql_Stmt & ",[USER_NAME],ACTIVE_INACTIVE,INV_NONINV"
        X_Sql_Stmt = X_Sql_Stmt & ",TYPE_OF_ITEM,fIX_DISCOUNT_PER"
        X_Sql_Stmt = X_Sql_Stmt & ",fIX_DISCOUNT_AMT,BAR_CODE_NON_BAR_CODE"
        X_Sql_Stmt = X_Sql_Stmt & ",ALLOW_CHANGE_RATE,KITCHEN_NO"
        X_Sql_Stmt = X_Sql_Stmt & ",GRP_CD,VAT_PERCENTAGE,SER_PERCENTAGE"
        X_Sql_Stmt = X_Sql_Stmt & ",SER_APPLICABLE"
        X_Sql_Stmt = X_Sql_Stmt & ",MAKE_TIME"
        X_Sql_Stmt = X_Sql_Stmt & ",SERVICE_PROVIDER_REQUIRE"
        X_Sql_Stmt = X_Sql_Stmt & ",ItemID"
        X_Sql_Stmt = X_Sql_Stmt & ",Dine_IN_Price"
        X_Sql_Stmt = X_Sql_Stmt & ",Counter_Price"
        X_Sql_Stmt = X_Sql_Stmt & ",Delivery_Price"
        X_Sql_Stmt = X_Sql_Stmt & ",Drive_Through_Price"
        X_Sql_Stmt = X_Sql_Stmt & ",Corporate_Price"
        X_Sql_Stmt = X_Sql_Stmt & ",Staff_Price"
        X_Sql_Stmt = X_Sql_Stmt & ",Product_Mode"
        X_Sql_Stmt = X_Sql_Stmt & ",ITEM_DESC_SL"
        X_Sql_Stmt = X_Sql_Stmt & ",Order_By"
        X_Sql_Stmt = X_Sql_Stmt & ",BarCode"
        X_Sql_Stmt = X_Sql_Stmt & ",Single_Inventory_Item"
        X_Sql_Stmt = X_Sql_Stmt & ",item_cost"
        X_Sql_Stmt = X_Sql_Stmt & ",IMEI_Req"
        X_Sql_Stmt = X_Sql_Stmt & ",Change_Name_Allow"
        X_Sql_Stmt = X_Sql_Stmt & ",KOT_Display_At_Station_ID"
        X_Sql_Stmt = X_Sql_Stmt & ",Ingredients"
        ' Correlated subquery on alias a gives the department name, or NULL when no FI_Food_Dept
        ' row matches the item's Food_Dept_Code.
        X_Sql_Stmt = X_Sql_Stmt & ",(SELECT Food_Dept_Name FROM FI_Food_Dept WHERE Food_Dept_Code=A.Food_Dept_Code) AS [Food_Dept_NameX]"
        X_Sql_Stmt = X_Sql_Stmt & ",Allow_KOT_Void_Time"
        X_Sql_Stmt = X_Sql_Stmt & ",TAX1"
        X_Sql_Stmt = X_Sql_Stmt & ",TAX2"
        X_Sql_Stmt = X_Sql_Stmt & ",TAX_Price_Mode"
        ' These bracketed aliases contain spaces and percent signs, and consumers must read the
        ' columns by exactly these names.
        X_Sql_Stmt = X_Sql_Stmt & ",MC_PER as [Municipality Charges %]"
        X_Sql_Stmt = X_Sql_Stmt & ",SC_PER as [Service Charges %]"
        X_Sql_Stmt = X_Sql_Stmt & ",Max_Allow_Discount_Per AS [MaxDiscAllowed%]"
        X_Sql_Stmt = X_Sql_Stmt & ",Handle_Inventory"

        X_Sql_Stmt = X_Sql_Stmt & ",Inventory_Item_Code"
        X_Sql_Stmt = X_Sql_Stmt & ",Order_By"
        X_Sql_Stmt = X_Sql_Stmt & ",Veg_Non_Veg"
        X_Sql_Stmt = X_Sql_Stmt & ",ITEM_DESC_KOT"

        X_Sql_Stmt = X_Sql_Stmt & " from FI_Itmmast a "
        X_Sql_Stmt = X_Sql_Stmt & " where item_cd='" & X_Item_Cd_Sql & "'"
        ' GetDataSet reports problems through X_Msg_Error rather than by throwing, which is why
        ' the message is tested right after the call.
        X_Return_Data = GetDataSet(X_Sql_Stmt, X_Msg_Error, "")

        If X_Msg_Error.Trim <> "" Then
            X_Return_Message = X_Msg_Error
            M_Proc_FI_Itmmast_GETDATA = False
            Exit Function
        End If
        ' Zero rows by item_cd means the input may be a barcode, so a second lookup runs before
        ' reporting not found.
        If X_Return_Data.Tables(0).Rows.Count = 0 Then

            ' Only item_cd is fetched here, and if several items share the barcode, only the first
            ' returned row is used.
            X_Sql_Stmt = "select item_cd from fi_itmmast where BarCode ='" & X_Item_Cd_Sql & "'"
            X_Return_Data = GetDataSet(X_Sql_Stmt, X_Msg_Error, "")
            If X_Msg_Error.Trim <> "" Then
                X_Return_Message = X_Msg_Error
                M_Proc_FI_Itmmast_GETDATA = False
                Exit Function
            End If

            If X_Return_Data.Tables(0).Rows.Count > 0 Then
                ' Recursing with the resolved item code reuses the full lookup, so X_Return_Ds and
                ' the optional branch and link tables are filled by the inner call.
                If Not M_Proc_FI_Itmmast_GETDATA(X_Return_Data.Tables(0).Rows(0).Item(0).ToString.Trim, X_Return_Message, X_Return_Ds, X_POS_Local) Then
                    X_Return_Data.Dispose()
                    M_Proc_FI_Itmmast_GETDATA = False
                    Exit Function
                End If
                ' On a barcode hit the message is not blank: it holds the resolved item code, so
                ' the caller can see which code the barcode mapped to.
                X_Return_Message = X_Return_Data.Tables(0).Rows(0).Item(0).ToString.Trim
                X_Return_Data.Dispose()
                M_Proc_FI_Itmmast_GETDATA = True
                Exit Function
            End If

            X_Return_Message = "Record not found for code : " & x_Item_Cd.Trim & "   ..............."
            M_Proc_FI_Itmmast_GETDATA = False
            Exit Function
        End If
        ' Naming table 0 lets consumers address it as FI_ITMMAST regardless of the name GetDataSet
        ' assigned.
        X_Return_Data.Tables(0).Namespace = "FI_ITMMAST"
        X_Return_Data.Tables(0).TableName = "FI_ITMMAST"
        ' POS-local callers get only the item table, and the branch and link queries are skipped.
        If X_POS_Local = False Then
            X_Sql_Stmt = " select  "

            ' The two dialects differ in result. The SQL Server branch returns the loc_code
            ' itself, or 0 when no FI_Itmmast_location row exists. The other branch returns 1 or 0
            ' from a matching row, and NULL when there is none. The loop below turns both into a
            ' 0/1 flag.
            If M_MS_Sql_Database Then
                ' Alias a here is FI_LOC_MASTER, so each subquery picks the item's row for that
                ' branch. One output row exists per location even when the item has no branch
                ' record.
                X_Sql_Stmt = X_Sql_Stmt & " ISNULL((select loc_code from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "'),0) as [Check]"
            Else
                X_Sql_Stmt = X_Sql_Stmt & " (select IIF(ISNULL(loc_code),0,1) from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "') as [Check]"
            End If

            X_Sql_Stmt = X_Sql_Stmt & " ,loc_sname as [Location]"

            If M_MS_Sql_Database Then
                X_Sql_Stmt = X_Sql_Stmt & " ,ISNULL((select Sale_Price from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "'),0) as [Rate]"
            Else
                ' On the non-SQL-Server path a missing branch row still yields NULL rather than 0,
                ' because IIF only replaces a NULL inside an existing row.
                X_Sql_Stmt = X_Sql_Stmt & " ,(select IIF(ISNULL(Sale_Price),0,SALE_PRICE) from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "') as [Rate]"
            End If

            If M_MS_Sql_Database Then
                X_Sql_Stmt = X_Sql_Stmt & " ,ISNULL((select Dine_IN_Price from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "'),0) as [Dine_IN_Price]"
            Else
                X_Sql_Stmt = X_Sql_Stmt & " ,(select IIF(ISNULL(Dine_IN_Price),0,Dine_IN_Price) from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "') as [Dine_IN_Price]"
            End If

            If M_MS_Sql_Database Then
                X_Sql_Stmt = X_Sql_Stmt & " ,ISNULL((select Counter_Price from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "'),0) as [Counter_Price]"
            Else
                X_Sql_Stmt = X_Sql_Stmt & " ,(select IIF(ISNULL(Counter_Price),0,Counter_Price) from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "') as [Counter_Price]"
            End If

            If M_MS_Sql_Database Then
                X_Sql_Stmt = X_Sql_Stmt & " ,ISNULL((select Delivery_Price from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "'),0) as [Delivery_Price]"
            Else
                X_Sql_Stmt = X_Sql_Stmt & " ,(select IIF(ISNULL(Delivery_Price),0,Delivery_Price) from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "') as [Delivery_Price]"
            End If

            If M_MS_Sql_Database Then
                X_Sql_Stmt = X_Sql_Stmt & " ,ISNULL((select Corporate_Price from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "'),0) as [Corporate_Price]"
            Else
                X_Sql_Stmt = X_Sql_Stmt & " ,(select IIF(ISNULL(Corporate_Price),0,Corporate_Price) from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "') as [Corporate_Price]"
            End If

            If M_MS_Sql_Database Then
                X_Sql_Stmt = X_Sql_Stmt & " ,ISNULL((select Drive_Through_Price from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "'),0) as [Drive_Through_Price]"
            Else
                X_Sql_Stmt = X_Sql_Stmt & " ,(select IIF(ISNULL(Drive_Through_Price),0,Drive_Through_Price) from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "') as [Drive_Through_Price]"
            End If

            If M_MS_Sql_Database Then
                X_Sql_Stmt = X_Sql_Stmt & " ,ISNULL((select Staff_Price from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "'),0) as [Staff_Price]"
            Else
                X_Sql_Stmt = X_Sql_Stmt & " ,(select IIF(ISNULL(Staff_Price),0,Staff_Price) from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "') as [Staff_Price]"
            End If

            ' ACTIVE_INACTIVE defaults to the string '0' rather than a number, matching how the
            ' column is compared elsewhere in this query.
            If M_MS_Sql_Database Then
                X_Sql_Stmt = X_Sql_Stmt & " ,ISNULL((select ACTIVE_INACTIVE from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "'),'0') as [ACTIVE_INACTIVE]"
            Else
                X_Sql_Stmt = X_Sql_Stmt & " ,(select IIF(ISNULL(ACTIVE_INACTIVE),'0',ACTIVE_INACTIVE) from FI_Itmmast_location where loc_code = a.loc_code"
                X_Sql_Stmt = X_Sql_Stmt & " and item_cd='" & X_Item_Cd_Sql & "') as [ACTIVE_INACTIVE]"
            End If

            ' loc_code is returned alongside the display name so each row can be matched back to
            ' its branch.
            X_Sql_Stmt = X_Sql_Stmt & ",loc_code"
            X_Sql_Stmt = X_Sql_Stmt & " from FI_LOC_MASTER a"
            ' Only locations with GROUP_YN = 'N' are listed, ordered by short name.
            X_Sql_Stmt = X_Sql_Stmt & " where GROUP_YN='N'"
            X_Sql_Stmt = X_Sql_Stmt & " order by loc_sname "
            X_Item = GetDataSet(X_Sql_Stmt, X_Msg_Error, "")
            If X_Msg_Error.Trim <> "" Then
                X_Return_Message = X_Msg_Error
                M_Proc_FI_Itmmast_GETDATA = False
                Exit Function
            End If

            ' A NULL Check value becomes "0", and every other value than "0" becomes "1". For
            ' example, a SQL Server loc_code of 12 becomes "1", giving a plain 0/1 flag.
            For X_LOOP_1 As Int16 = 0 To X_Item.Tables(0).Rows.Count - 1
                ' A NULL here comes from the non-SQL-Server branch when the item has no row for
                ' that location.
                If IsDBNull(X_Item.Tables(0).Rows(X_LOOP_1).Item(0)) Then
                    X_Item.Tables(0).Rows(X_LOOP_1).Item(0) = "0"
                    Continue For
                End If
                If X_Item.Tables(0).Rows(X_LOOP_1).Item(0).ToString.Trim = "0" Then
                    Continue For
                End If
                X_Item.Tables(0).Rows(X_LOOP_1).Item(0) = "1"
            Next

            ' Copy is required because a DataTable can belong to only one DataSet at a time, and
            ' adding X_Item's own table would throw.
            X_Return_Data.Tables.Add(X_Item.Tables(0).Copy)
            ' Index 1 is safe because the item table is already at index 0.
            X_Return_Data.Tables(1).Namespace = "FI_ITMMAST_LOCATION"
            X_Return_Data.Tables(1).TableName = "FI_ITMMAST_LOCATION"

            ' Descriptions and units come from ITMMAST, not FI_Itmmast, and are NULL when the
            ' linked code has no ITMMAST row.
            X_Sql_Stmt = "select IXBEVO_ITEM_CD"
            X_Sql_Stmt = X_Sql_Stmt & ",(SELECT ITEM_DESC FROM ITMMAST WHERE ITEM_CD = A.IXBEVO_ITEM_CD) AS [ITEM_DESC]"
            X_Sql_Stmt = X_Sql_Stmt & ",CONVERSION_FACTOR"
            X_Sql_Stmt = X_Sql_Stmt & ",Deduct_BOM_Y_N"
            X_Sql_Stmt = X_Sql_Stmt & ",(SELECT UNIT FROM ITMMAST WHERE ITEM_CD=A.IXBEVO_ITEM_CD) AS [UNIT]"
            X_Sql_Stmt = X_Sql_Stmt & " from  FI_ITMMAST_LINK_IXBEVO_ITMMAST A"
            X_Sql_Stmt = X_Sql_Stmt & " where ITEM_CD = '" & X_Item_Cd_Sql & "'"
            X_Item = GetDataSet(X_Sql_Stmt, X_Msg_Error, "")
            If X_Msg_Error.Trim <> "" Then
                X_Return_Message = X_Msg_Error
                M_Proc_FI_Itmmast_GETDATA = False
                Exit Function
            End If
            ' The link table lands at index 2 because the location table was added just before it.
            X_Return_Data.Tables.Add(X_Item.Tables(0).Copy)
            X_Return_Data.Tables(2).Namespace = "FI_ITMMAST_LINK_IXBEVO_ITMMAST"
            X_Return_Data.Tables(2).TableName = "FI_ITMMAST_LINK_IXBEVO_ITMMAST"

        End If
        ' A blank message on success lets callers tell a direct item-code hit from a barcode hit,
        ' which returns the item code instead.
        X_Return_Message = ""
        ' X_Return_Ds is assigned only here, so it keeps its incoming value on every failure path.
        X_Return_Ds = X_Return_Data
        M_Proc_FI_Itmmast_GETDATA = True
    End Function
End Class
