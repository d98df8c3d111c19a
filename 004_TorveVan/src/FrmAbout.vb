' Fills the About dialog when it loads: product fields come from the assembly info, a dealer logo
' is shown if its file is present, and the description box reports the database setup.
' Module-level flags and settings (M_MS_Sql_Database, M_MS_Access_Database, server and database
' names) choose what is reported. For SQL Server it queries the physical file path and version
' through GetDataSet. The buttons either close the dialog or open the system-information form
' modally.
Imports System.Data.OleDb

Public NotInheritable Class FrmAbout

    Private Sub FrmAbout_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim M_SQL_Str As String
        Dim M_EROOR_STR As String = ""
        Dim M_Data_Set As New DataSet
        Dim M_dbFileName As String = ""

        If M_MS_Sql_Database = True Then
            ' Single quotes are doubled so a database name containing an apostrophe stays inside
            ' the string literal. The physical file path is then looked up by name in
            ' sysdatabases.
            M_SQL_Str = "select FileName from master..sysdatabases where name ='" + Replace(M_IXBEVO_DB_Path_For_access, "'", "''") + "'"
            M_Data_Set = GetDataSet(M_SQL_Str, M_EROOR_STR, "", True)
            ' If the query reports an error or returns no row, M_dbFileName stays empty and the
            ' "DB File Path" line shows nothing after the label.
            If M_EROOR_STR.Trim = "" Then
                If M_Data_Set.Tables(0).Rows.Count > 0 Then
                    M_dbFileName = M_Data_Set.Tables(0).Rows(0).Item(0).ToString.Trim
                End If
            End If
        End If

        ' The existence check avoids the exception Image.FromFile raises for a missing file,
        ' leaving the designer's default image in place.
        If System.IO.File.Exists(M_Dealer_Picture) Then
            LogoPictureBox.Image = Image.FromFile(M_Dealer_Picture)
        End If

        Dim M_Message_String As String

        ' Initialize all of the text displayed on the "About" dialog box.

        If (My.Application.Info.Title) <> "" Then
            M_Message_String = My.Application.Info.Title
        Else
            M_Message_String = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        Me.Text = String.Format("About {0}", M_Message_String)
        LabelProductName.Text = My.Application.Info.ProductName
        LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        LabelCopyright.Text = My.Application.Info.Copyright
        LabelCompanyName.Text = My.Application.Info.CompanyName
        TextBoxDescription.Text = My.Application.Info.Description

        ' Whenever the Access flag is false, this takes the SQL branch, independent of the
        ' M_MS_Sql_Database check used above.
        If M_MS_Access_Database = True Then
            TextBoxDescription.Text = TextBoxDescription.Text + vbNewLine + "DB Type : MS Access"
            TextBoxDescription.Text = TextBoxDescription.Text + vbNewLine + "DB Path : " + M_IXBEVO_DB_Path_For_access + vbNewLine
        Else
            TextBoxDescription.Text = TextBoxDescription.Text + vbNewLine + "DB Type : MS SQL"
            TextBoxDescription.Text = TextBoxDescription.Text + vbNewLine + "Server  : " + M_IXBEVO_SQL_SERVER_NAME
            TextBoxDescription.Text = TextBoxDescription.Text + vbNewLine + "DB Name : " + M_IXBEVO_DB_Path_For_access

            TextBoxDescription.Text = TextBoxDescription.Text + vbNewLine + "DB File Path : " + M_dbFileName

            M_SQL_Str = "SELECT @@VERSION AS 'SQL_Server_Version'"
            M_Data_Set = GetDataSet(M_SQL_Str, M_EROOR_STR, "", True)
            ' The edition query runs only if the @@VERSION query returned a row.
            If M_Data_Set.Tables(0).Rows.Count > 0 Then
                TextBoxDescription.Text = TextBoxDescription.Text + vbNewLine
                TextBoxDescription.Text = TextBoxDescription.Text + vbNewLine + "SQL Version : " + M_Data_Set.Tables(0).Rows(0).Item(0).ToString.Trim
                M_SQL_Str = "select SERVERPROPERTY('ProductVersion') AS ProductVersion,SERVERPROPERTY('Edition') AS Edition"
                M_Data_Set = GetDataSet(M_SQL_Str, M_EROOR_STR, "", True)
                If M_Data_Set.Tables(0).Rows.Count > 0 Then
                    TextBoxDescription.Text = TextBoxDescription.Text + vbNewLine
                    ' Joins the two SERVERPROPERTY columns as "ProductVersion - Edition".
                    TextBoxDescription.Text = TextBoxDescription.Text + vbNewLine + "DB Version : " + M_Data_Set.Tables(0).Rows(0).Item(0).ToString.Trim + " - " + M_Data_Set.Tables(0).Rows(0).Item(1).ToString.Trim
                End If
            End If
        End If

        TextBoxDescription.Text = TextBoxDescription.Text + vbNewLine + vbNewLine + "App. Folder : " + My.Application.Info.DirectoryPath

        ' Places the system-information button 10 pixels below the top of the OK button.
        Cmd_System_Info.Top = OKButton.Top + 10

        ' Assigning here replaces the whole description, discarding the database and folder
        ' details built above.
        If XXX_Is_Cloud_Restaurant_Sofware = True Then
            TextBoxDescription.Text = "Northwind Restaurant Cloud Software"
        End If
    End Sub

    Private Sub OKButton_Click(sender As System.Object, e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub TableLayoutPanel_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel.Paint

    End Sub

    Private Sub Cmd_System_Information_Click(sender As System.Object, e As System.EventArgs)
        Frm_System_Information.ShowDialog()
    End Sub

    Private Sub Cmd_System_Information_Click_1(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub Cmd_System_Info_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_System_Info.Click
        Frm_System_Information.ShowDialog()
    End Sub
End Class
