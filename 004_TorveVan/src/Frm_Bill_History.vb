' Shows one customer's invoice history. The constructor fills in a missing customer name, then
' runs Query to list open and settled invoices in the grid. The buttons reuse that state: the
' selected grid row opens its bill detail, the stored customer ID opens the item-wise sales view,
' and Print runs Query again for the report viewer. X_Str is shared by the constructor and Query,
' and Query overwrites it each time it runs.
Imports PrisaTro
Imports ThinkSoftLib001
Public Class Frm_Bill_History

    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_Ds As New DataSet
    Dim XX_CustomerID As Int64
    Dim XX_CustomerName As String = ""

    Sub New(X_CustomerID As Int64, X_CustomerName As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        XX_CustomerID = X_CustomerID
        XX_CustomerName = X_CustomerName

        ' A blank name is looked up by ID in FI_Caller_Master, and only the first row's FName is
        ' used. If no row matches, the name stays empty and the title ends after the colon.
        If X_CustomerName.Trim = "" Then
            X_Str = "select FName from FI_Caller_Master where CallerIDNumber=" & XX_CustomerID
            X_Ds = GetDataSet(X_Str, X_Error, "", True)
            If X_Ds.Tables(0).Rows.Count > 0 Then
                XX_CustomerName = X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim()
            End If
        End If
        X_Str = Query()
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        ' The grid is bound only when GetDataSet reports no error. On any error the grid's columns
        ' are set to zero, so nothing stale is shown.
        If X_Error.Trim = "" Then
            Fg_Bill_Hisotry.DataSource = X_Ds.Tables(0)
            M_Proc_Fg_Beautification(Fg_Bill_Hisotry, True)
            Fg_Bill_Hisotry.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold)
            Dim X_Width As Int16 = 115
            ' Grid column 1 holds REF_NO and column 5 holds Status, so Query's five columns sit
            ' one index past the grid's column 0.
            Fg_Bill_Hisotry.Cols(1).Width = X_Width
            Fg_Bill_Hisotry.Cols(2).Width = X_Width
            Fg_Bill_Hisotry.Cols(3).Width = X_Width
            Fg_Bill_Hisotry.Cols(4).Width = X_Width

        Else
            Fg_Bill_Hisotry.Cols.Count = 0
        End If
        Me.Text = "Invoice History for Customer : " & XX_CustomerName
    End Sub

    Private Sub Frm_Bill_History_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Resize_Form(Me)
        Cmd_MB_Exit.Focus()
    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        Me.Dispose()
    End Sub

    Private Sub Cmd_MB_Bill_Detail_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Bill_Detail.Click
        ' Item Wise is reset to dark blue and Bill Detail is marked orange-red, which shows the
        ' last action taken.
        Cmd_MB_Item_Wise.BaseColor = Color.DarkBlue
        Try
            Cmd_MB_Bill_Detail.BaseColor = Color.OrangeRed
            Dim X_Status As Boolean
            ' Only an "Un-Settle" row passes True to the detail view. Any exception while reading
            ' the row or opening the view is shown in a message box.
            If Fg_Bill_Hisotry.Item(Fg_Bill_Hisotry.Row, 5).ToString.Trim = "Un-Settle" Then
                X_Status = True
            Else
                X_Status = False
            End If

            Dim Ofrm As New Frm_Bill_Detail_View(Fg_Bill_Hisotry.Item(Fg_Bill_Hisotry.Row, 1).ToString.Trim, X_Status)
            Ofrm.ShowDialog()
            Ofrm.Dispose()
        Catch ex As Exception
            Dim X_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message, "", True, 0, True)
            X_Msg.ShowDialog()
            X_Msg.Dispose()
        End Try
    End Sub

    Private Sub Cmd_MB_Item_Wise_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Item_Wise.Click
        Dim Ofrm As New Frm_Customer_Item_Sale_Detail(XX_CustomerID, "")
        Ofrm.ShowDialog()
        Ofrm.Dispose()
        Cmd_MB_Item_Wise.BaseColor = Color.DarkBlue
    End Sub

    Private Function Query() As String
        ' Every open invoice from FI_GIISHEAD is listed, but settled ones are limited to the
        ' newest 500 by ref_no inside a derived table. The outer ORDER BY sorts the combined rows,
        ' so 3 open and 800 settled invoices give 503 rows. If Mode finds no matching code, it is
        ' NULL.
        X_Str = "select REF_NO,REF_DATE,NET_AMOUNT AS [Value]"
        X_Str = X_Str & ",(SELECT MODE_NAME FROM MODE_MASTER WHERE MODE_CODE=A.OrderType) AS [Mode]"
        X_Str = X_Str & ",'Un-Settle' as [Status] "
        X_Str = X_Str & " from FI_GIISHEAD a where CustomerID=" & XX_CustomerID
        X_Str = X_Str & " union all"
        X_Str = X_Str & " select * from (select top 500 REF_NO,REF_DATE,NET_AMOUNT AS [Value]"
        X_Str = X_Str & ",(SELECT MODE_NAME FROM MODE_MASTER WHERE MODE_CODE=A.OrderType) AS [Mode]"
        X_Str = X_Str & ",'Settled' as [Status] "
        X_Str = X_Str & " from FI_giishead_SETTLED a where CustomerID=" & XX_CustomerID & " order by ref_no desc) S"
        X_Str = X_Str & " order by ref_no desc"
        Return X_Str
    End Function

    Private Sub Cmd_MB_Print_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Print.Click
        Dim X_SqlStr As String = ""
        Dim X_ERR_MSG As String = ""
        Dim X_Val_Ds As New DataSet
        X_SqlStr = Query()
        X_Val_Ds = GetDataSet(X_SqlStr, X_ERR_MSG, "", True)
        ' Print runs the query afresh and ignores X_ERR_MSG. Only an empty result stops it, with a
        ' not-found message.
        If X_Val_Ds.Tables(0).Rows.Count = 0 Then
            Dim X_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Record not found....!", "", True, 0, True)
            X_Msg.ShowDialog()
            X_Msg.Dispose()
            Exit Sub
        End If
        Dim M_Reports_Class As New PrisaTro.Reports(True, "sa", M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, M_SQL_Password)
        Dim X_SUBTITE As String = "Invoice For Customer : " & XX_CustomerName
        ' The viewer gets the customer-name subtitle, the fresh dataset and this form's name.
        Dim X_Frm_Rpt_Vw As New PrisaTro.Frm_Report_Viewer(X_SUBTITE, X_Val_Ds, Me.Name.Trim, M_FI_StationMaster.StationID, RptType.FI_Simple)
        X_Frm_Rpt_Vw.ShowDialog()
        X_Frm_Rpt_Vw.Dispose()

    End Sub
End Class
