' Shows the rows of the dataset's first table in a grid so the user can tick report columns, and
' stores the ticked column-1 names as one semicolon-joined string per user and report in
' FG_Report_Coumn_Not_Required. The constructor binds and locks the grid, then Proc01 reads any
' saved string and re-ticks the matching rows. On OK the old row is deleted and a new one
' inserted. Both paths turn spaces, hyphens and dots in the report name into underscores, so the
' keys they write and read agree.
Imports C1.Win.C1FlexGrid
Public Class Frm_Select_Report_Columns
    Dim XX_Str_Column As String
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim XX_Report_Name As String = ""
    Dim XX_UserID As Long
    Public Sub New(ByVal x_ds As DataSet, ByVal X_Report_Name As String, ByVal X_UserID As Long)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        fg1.DataSource = x_ds.Tables(0)
        ' Column 2 is the tick column, so it is the only one left editable; sorting is switched
        ' off on all three.
        M_Proc_Fg_Beautification(fg1, True)
        fg1.Cols(0).AllowEditing = False
        fg1.Cols(1).AllowEditing = False
        fg1.Cols(0).AllowSorting = False
        fg1.Cols(1).AllowSorting = False
        fg1.Cols(2).AllowSorting = False
        XX_Report_Name = X_Report_Name
        XX_UserID = X_UserID
        Me.Text = Me.Text + " (" + X_Report_Name + ")"
        ' The grid must already be bound and XX_Report_Name set, because Proc01 matches the saved
        ' names against grid column 1.
        Call Proc01()
    End Sub

    Private Sub Frm_Select_Report_Columns_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Resize_Form(Me)
    End Sub

    Private Sub Cmd_MB_OK_Click(sender As Object, e As EventArgs) Handles Cmd_MB_OK.Click
        Dim X_Str_SQL As String = ""
        For I = 1 To fg1.Rows.Count - 1
            ' Depending on the column type, a ticked cell reads as "1" or "True".
            If fg1.Item(I, 2).ToString.Trim = "1" Or fg1.Item(I, 2).ToString.Trim = "True" Then
                X_Str_SQL = X_Str_SQL + fg1.Item(I, 1).ToString.Trim + ";"
            End If
        Next
        ' Drops the trailing separator, so "A;B;" becomes "A;B"; when nothing is ticked the string
        ' stays empty.
        If X_Str_SQL.Trim <> "" Then X_Str_SQL = Strings.Left(X_Str_SQL, X_Str_SQL.Trim.Length - 1)

        XX_Report_Name = XX_Report_Name.Replace(" ", "_")
        XX_Report_Name = XX_Report_Name.Replace("-", "_")
        XX_Report_Name = XX_Report_Name.Replace(".", "_")

        ' Deleting first keeps at most one saved row per user and report.
        X_Str = "delete from FG_Report_Coumn_Not_Required "
        X_Str = X_Str + " where user_id =" + CStr(XX_UserID)
        X_Str = X_Str + " and  report_name ='" + XX_Report_Name.Trim.Replace("'", "''") + "'"
        Call ExecuteSQL(X_Str, X_Error)

        X_Str = "insert into FG_Report_Coumn_Not_Required("
        X_Str = X_Str + "user_id"
        X_Str = X_Str + ",report_name"
        X_Str = X_Str + ",column_name"
        X_Str = X_Str + ") values( "
        X_Str = X_Str + CStr(XX_UserID)
        X_Str = X_Str + ",'" + XX_Report_Name.Replace("'", "''") + "'"
        X_Str = X_Str + ",'" + X_Str_SQL.Replace("'", "''") + "'"
        X_Str = X_Str + ")"
        ' X_Error is shared with the delete, so the insert runs only if the delete reported no
        ' error.
        If X_Error.Trim = "" Then Call ExecuteSQL(X_Str, X_Error)

        If X_Error.Trim <> "" Then
            Dim objmsg = New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True)
            objmsg.ShowDialog()
            objmsg.Dispose()
            Exit Sub
        End If

        Dim Q_Ok = New MsgBoxThinkSoft(M_MsgBox_Title, "SuccessFully Defined.....!", "", True)
        Q_Ok.ShowDialog()
        Q_Ok.Dispose()
        ' Disposing the form closes it once the save has succeeded.
        MyBase.Dispose()
    End Sub
    Private Sub Proc01()
        Try
            Dim X_Ds As New DataSet
            XX_Report_Name = XX_Report_Name.Replace(" ", "_")
            XX_Report_Name = XX_Report_Name.Replace("-", "_")
            XX_Report_Name = XX_Report_Name.Replace(".", "_")
            X_Str = "select user_id"
            X_Str = X_Str + ",report_name"
            X_Str = X_Str + ",column_name "
            X_Str = X_Str + " from FG_Report_Coumn_Not_Required"
            X_Str = X_Str + " where report_name='" + XX_Report_Name.Replace("'", "''") + "'"
            X_Str = X_Str + " and user_id=" + CStr(XX_UserID)
            X_Ds = GetDataSet(X_Str, X_Error, "", True)
            If X_Error.Trim = "" Then
                If X_Ds.Tables(0).Rows.Count > 0 Then
                    ' Saved names are split on ";", so "A;B" gives "A" and "B", and each is
                    ' compared with grid column 1 after trimming.
                    Dim X_Data_SQL As Array = X_Ds.Tables(0).Rows(0).Item("column_name").ToString.Trim.Split(";")
                    For K = 0 To UBound(X_Data_SQL)
                        For I = 1 To fg1.Rows.Count - 1
                            If X_Data_SQL(K).ToString.Trim = fg1.Item(I, 1).ToString.Trim Then
                                fg1.Item(I, 2) = "1"
                                ' Only the first grid row with a matching name is ticked.
                                Exit For
                            End If
                        Next
                    Next
                End If
            End If
        Catch ex As Exception
            Dim objrep = New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
            objrep.ShowDialog()
            objrep.Dispose()
        End Try
    End Sub
End Class
