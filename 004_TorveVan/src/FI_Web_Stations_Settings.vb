' Maintains the web_billing_entry table, where each company name carries a database server,
' database name and user. On load the table is read into the read-only grid, and the grid's
' current row is copied into four text boxes; clicking or pressing keys in the grid copies the
' current row again. Saving requires all four boxes to be non-blank, then looks up the company
' name to decide between insert and update. Deleting removes rows by the typed company name after
' confirmation. Every save or delete ends by reloading the grid, which also refreshes the text
' boxes from the current row.
Imports System.Net.WebRequestMethods
Imports System.Printing
Imports System.Data.SqlClient



Public Class FI_Web_Stations_Settings
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Main.Resize_Form(Me)

    End Sub


    ''' <summary>
    ''' Disposing the form closes it without any save or prompt, so unsaved text box edits are
    ''' dropped.
    ''' </summary>
    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil and is stored as O'Neil. Every value this class concatenates into SQL passes
    ''' through here.
    ''' </summary>
    Private Function Sql_Text(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function

    Private Sub Fill_Data_IN_Grid()

        Dim strsql As String = ""
        Dim strMsg As String = ""
        Dim dsmain As New DataSet

        strsql = "select comp_name,DBserver,DBName,DBuser from web_billing_entry order by comp_name"
        dsmain = Main.GetDataSet(strsql, strMsg, "", True)

        'validate
        If Trim(strMsg) = "" Then
            ' The grid is rebound only when the query reported no message, so on failure it keeps
            ' its previous data.
            fg1.DataSource = dsmain.Tables(0)
        Else
            MsgBox(strMsg, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        End If

        Main.M_Proc_Fg_Beautification(Me.fg1, True)

        ' Locking every column forces edits to go through the text boxes and the save button
        ' rather than the grid cells.
        For J As Int16 = 0 To Me.fg1.Cols.Count - 1
            Me.fg1.Cols(J).AllowEditing = False
        Next


        ' Called last so the boxes reflect whichever row is current after the rebind.
        Me.Show_Selected_Station_Details()
    End Sub



    Private Sub FI_Web_Stations_Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fill_Data_IN_Grid()
    End Sub
    Private Sub Show_Selected_Station_Details()
        'Displaying data in textboxes
        If Me.fg1.Rows.Count > 1 Then
            ' Columns are found by name, so these names must match the select list in
            ' Fill_Data_IN_Grid.
            Me.Txt_Comp_Name.Text = Me.fg1.Item(Me.fg1.Row, Me.fg1.Cols.IndexOf("comp_name")).ToString.Trim
            Me.Txt_DBName.Text = Me.fg1.Item(Me.fg1.Row, Me.fg1.Cols.IndexOf("DBName")).ToString.Trim
            Me.Txt_DBserver.Text = Me.fg1.Item(Me.fg1.Row, Me.fg1.Cols.IndexOf("DBserver")).ToString.Trim
            Me.Txt_DBuser.Text = Me.fg1.Item(Me.fg1.Row, Me.fg1.Cols.IndexOf("DBuser")).ToString.Trim
        End If
    End Sub
    Private Sub fg1_Click(sender As Object, e As EventArgs) Handles fg1.Click
        Show_Selected_Station_Details()
    End Sub

    Private Sub fg1_KeyUp(sender As Object, e As KeyEventArgs) Handles fg1.KeyUp
        Show_Selected_Station_Details()
    End Sub

    Private Sub MB_Cmd_Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MB_Cmd_Delete.Click
        Dim strsql As String = ""
        Dim strMsg As String = ""

        Dim msgrslt As Int16

        ' DefaultButton2 makes No the default, so pressing Enter cancels rather than deletes.
        msgrslt = MsgBox("Are you Sure to delete " & Me.Txt_Comp_Name.Text.Trim & " ..........?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)

        If msgrslt <> MsgBoxResult.Yes Then Exit Sub

        ' The row is chosen by the text box contents, not the grid selection, and every row with
        ' that name is removed.
        strsql = "delete from web_billing_entry where comp_name = '" & Sql_Text(Me.Txt_Comp_Name.Text.Trim) & "'"

        Main.ExecuteSQL(strsql, strMsg)

        If Trim(strMsg) <> "" Then
            MsgBox(strMsg, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            MsgBox("SuccessFully Deleted......!", MsgBoxStyle.Information, M_MsgBox_Title)
        End If


        ' Reloads whether or not the delete succeeded, so the grid shows the table's actual state.
        Fill_Data_IN_Grid()


    End Sub

    Private Sub MB_Cmd_Process_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MB_Cmd_Process.Click

        'Checking for company name
        If Me.Txt_Comp_Name.Text.Trim = "" Then
            MsgBox("Please enter Company Name.........!", MsgBoxStyle.Information, M_MsgBox_Title)
            Me.Txt_Comp_Name.Focus()
            Exit Sub
        End If

        'Checking for DB(Database) name
        If Me.Txt_DBName.Text.Trim = "" Then
            MsgBox("Please enter DB(Database) Name.........!", MsgBoxStyle.Information, M_MsgBox_Title)
            Me.Txt_DBName.Focus()
            Exit Sub
        End If

        'Checking for DB(Database) server name
        If Me.Txt_DBserver.Text.Trim = "" Then
            MsgBox("Please enter DB(Database) Server Name.........!", MsgBoxStyle.Information, M_MsgBox_Title)
            Me.Txt_DBserver.Focus()
            Exit Sub
        End If

        'Checking for DB(Database) username
        If Me.Txt_DBuser.Text.Trim = "" Then
            MsgBox("Please enter DB(Database) User Name.........!", MsgBoxStyle.Information, M_MsgBox_Title)
            Me.Txt_DBuser.Focus()
            Exit Sub
        End If

        'for saving data
        Dim strsql As String = ""
        Dim strMsg As String = ""
        Dim dsmain As New DataSet

        strsql = "select comp_name from web_billing_entry where comp_name='" & Sql_Text(Me.Txt_Comp_Name.Text.Trim) & "'"
        dsmain = Main.GetDataSet(strsql, strMsg, "", True)

        'If record not exists then inserting
        If dsmain.Tables(0).Rows.Count = 0 Then

            strsql = "insert into web_billing_entry("

            strsql += " comp_name"

            strsql += ",DBserver"
            strsql += ",DBName"
            strsql += ",DBuser"
            strsql += ") values("


            strsql = strsql & " '" & Sql_Text(Me.Txt_Comp_Name.Text.Trim) & "'"

            strsql = strsql & ",'" & Sql_Text(Me.Txt_DBserver.Text.Trim) & "'"
            strsql = strsql & ",'" & Sql_Text(Me.Txt_DBName.Text.Trim) & "'"
            strsql = strsql & ",'" & Sql_Text(Me.Txt_DBuser.Text.Trim) & "'"


            strsql += ")"

            Main.ExecuteSQL(strsql, strMsg)

        Else
            'if record already exists then updating
            strsql = "update web_billing_entry set"
            ' The company name is only used in the where clause, so renaming a company inserts a
            ' new row and leaves the old one.
            strsql = strsql & " DBserver='" & Sql_Text(Me.Txt_DBserver.Text.Trim) & "'"
            strsql = strsql & ",DBName = '" & Sql_Text(Me.Txt_DBName.Text.Trim) & "'"
            strsql = strsql & ",DBuser = '" & Sql_Text(Me.Txt_DBuser.Text.Trim) & "'"

            strsql = strsql & " where comp_name = '" & Sql_Text(Me.Txt_Comp_Name.Text.Trim) & "'"

            Main.ExecuteSQL(strsql, strMsg)
        End If
        'for validation
        If Trim(strMsg) <> "" Then
            MsgBox(strMsg, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            MsgBox("SuccessFully inserted data..............!", MsgBoxStyle.Information, M_MsgBox_Title)
        End If

        ' The reload also rewrites the text boxes from the grid's current row.
        Fill_Data_IN_Grid()
    End Sub


End Class
