' Lets a user tick rows in a grid bound to the first table of a given DataSet, and saves the names
' of the ticked rows as one semicolon-joined string for each user and report. The constructor
' binds and locks the grid, then Mark_Columns_Not_Required reads the saved string and ticks the
' matching rows. On OK, the saved row is deleted and a new one is inserted, then an error or a
' success message is shown. Both paths turn spaces, hyphens and dots in the report name into
' underscores, so the key they use is the same. The shared fields X_Str and X_Error carry the SQL
' text and the error text between steps.
Imports System.Data
Imports C1.Win.C1FlexGrid
Public Class Frm_Select_Report_Columns
    Dim XX_Str_Column As String
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    ''' <summary>
    ''' Starts as the raw report name and is rewritten into underscore form by both methods. The
    ''' form title uses the raw parameter instead.
    ''' </summary>
    Dim XX_Report_Name As String = ""
    Dim XX_UserID As Long
    Public Sub New(ByVal x_ds As DataSet, ByVal X_Report_Name As String, ByVal X_UserID As Long)

        ' This call is required by the designer.
        InitializeComponent()
        ' The rest of the form reads grid column 1 as the column name and column 2 as the tick
        ' flag.
        fg1.DataSource = x_ds.Tables(0)
        Call M_Proc_Fg_Beautification(fg1, True)

        ' Only column 2 stays editable, so the user can change ticks but not names.
        fg1.Cols(0).AllowEditing = False
        fg1.Cols(1).AllowEditing = False
        fg1.Cols(0).AllowSorting = False
        fg1.Cols(1).AllowSorting = False
        fg1.Cols(2).AllowSorting = False
        XX_Report_Name = X_Report_Name
        XX_UserID = X_UserID
        Me.Text = Me.Text & " (" & X_Report_Name & ")"
        ' Runs after the name and user id are stored, because its query is built from both.
        Call Mark_Columns_Not_Required()

    End Sub
    Private Sub Frm_Select_Report_Columns_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Resize_Form(Me)

    End Sub

    Private Sub Cmd_MB_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_OK.Click
        Dim X_Column As String = ""
        ' Row 0 is skipped as the header. A ticked cell may read "True" from the checkbox or "1"
        ' when Mark_Columns_Not_Required set it. For example, ticking Qty and Rate builds
        ' "Qty;Rate;".
        For I As Integer = 1 To fg1.Rows.Count - 1
            If fg1(I, 2).ToString.Trim = "1" Or fg1(I, 2).ToString.Trim = "True" Then
                X_Column = X_Column & fg1(I, 1).ToString.Trim & ";"
            End If
        Next I
        ' Drops the trailing semicolon: "Qty;Rate;" has length 9, so Left keeps 8 characters,
        ' "Qty;Rate". If nothing is ticked, an empty list is still saved.
        If X_Column.Trim <> "" Then
            X_Column = Microsoft.VisualBasic.Left(X_Column, X_Column.Trim.Length - 1)
        End If
        ' Uses the same underscore form as Mark_Columns_Not_Required so the key matches the stored rows.
        XX_Report_Name = XX_Report_Name.Replace(" ", "_")
        XX_Report_Name = XX_Report_Name.Replace("-", "_")
        XX_Report_Name = XX_Report_Name.Replace(".", "_")

        ' Delete-then-insert replaces the previous row for this user and report. Single quotes are
        ' doubled so they stay inside the SQL literals.
        X_Str = "delete from FG_Report_Coumn_Not_Required "
        X_Str = X_Str & " where user_id =" & XX_UserID

        X_Str = X_Str & " and  report_name ='" & XX_Report_Name.Trim.Replace("'", "''") & "'"

        X_Error = ""
        ExecuteSQL(X_Str, X_Error)

        X_Str = "insert into FG_Report_Coumn_Not_Required("
        X_Str += "user_id"
        X_Str += ",report_name"
        X_Str += ",column_name"
        X_Str += ") values( "
        X_Str &= XX_UserID
        X_Str = X_Str & ",'" & XX_Report_Name.Replace("'", "''") & "'"
        X_Str = X_Str & ",'" & X_Column.Replace("'", "''") & "'"

        X_Str += ")"

        ' The insert runs only when the delete reported no error, so a failed delete leaves the
        ' old row in place.
        If X_Error.Trim = "" Then ExecuteSQL(X_Str, X_Error)

        ' On error the form stays open. On success it is disposed after the message.
        If X_Error.Trim <> "" Then
            Dim Msg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
            Msg.ShowDialog() : Msg.Dispose()
            Exit Sub
        End If
        Dim Msg1 As New MsgBoxThinkSoft(M_MsgBox_Title, "SuccessFully Defined.....!", "", True, 0, True)
        Msg1.ShowDialog() : Msg1.Dispose()
        Me.Dispose()
    End Sub

    Private Sub Mark_Columns_Not_Required()
        Try
            Dim DS As New DataSet
            XX_Report_Name = XX_Report_Name.Replace(" ", "_")
            XX_Report_Name = XX_Report_Name.Replace("-", "_")
            XX_Report_Name = XX_Report_Name.Replace(".", "_")

            X_Str = "select user_id"
            X_Str += ",report_name"
            X_Str += ",column_name "
            X_Str += " from FG_Report_Coumn_Not_Required"
            X_Str = X_Str & " where report_name='" & XX_Report_Name.Replace("'", "''") & "'"
            X_Str = X_Str & " and user_id=" & XX_UserID
            DS = GetDataSet(X_Str, X_Error, "", True)

            If X_Error.Trim = "" Then
                If DS.Tables(0).Rows.Count > 0 Then
                    ' Only the first row's column_name is used. "Qty;Rate" splits into Qty and
                    ' Rate, and each name ticks the first grid row whose trimmed name matches it.
                    Dim ArrayDat As Array = DS.Tables(0).Rows(0)("column_name").ToString.Trim.Split(";")
                    For J As Integer = 0 To UBound(ArrayDat, 1)
                        For I As Integer = 1 To fg1.Rows.Count - 1
                            If ArrayDat(J).ToString.Trim = fg1(I, 1).ToString.Trim Then
                                fg1(I, 2) = "1"
                                Exit For
                            End If
                        Next I
                    Next J
                End If

            End If
        Catch ex As Exception
            ' Errors are shown instead of thrown, so construction goes on with nothing ticked.
            Dim Msg As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            Msg.ShowDialog() : Msg.Dispose()

        End Try
    End Sub
End Class
