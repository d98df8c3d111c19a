''' <summary>
''' Edits the single table record stored in FI_Table_Master for one location, table group and layout
''' serial number. The constructor stores these keys and the connection settings, then Load_data
''' looks up any existing row, fills the controls and enables Delete only when a row was found. Save
''' and Delete both go through M_Save_Proc, which packs the current control values into a one-row
''' DataSet and sends its XML to PrisaTroTrans with the action "ADD" or "DELETE". A picture chosen
''' through Open Folder is shown on Cmd_Image, and its path is kept relative to the application
''' folder so that Load_data can rebuild it later.
''' </summary>
Public Class Frm_Table_Master_Data_Entry
    Private XX_Table_Grp_cd As Int16
    Private XX_Loc_Code As String = ""
    Private XX_FI_Table_Template_Master_sr_no As Int16
    Private XX_Db_Type As String
    Private XX_DB_Name As String
    Private XX_SQL_SERVER_NM As String

    Private X_Image_List As New ImageList
    Public Sub New(ByVal Y_Table_Grp_cd As Int16, ByVal Y_Loc_Code As String, ByVal Y_FI_Table_Template_Master_sr_no As Int16, ByVal X_Db_Type As String, _
                   ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' The key fields must be set before Load_data runs, because its query and any later save
        ' row read them.
        XX_Table_Grp_cd = Y_Table_Grp_cd
        XX_Loc_Code = Y_Loc_Code
        XX_FI_Table_Template_Master_sr_no = Y_FI_Table_Template_Master_sr_no
        XX_DB_Name = X_DB_Name
        XX_Db_Type = X_Db_Type
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        ' For example, location "L1" and serial number 3 give the caption "Please enter Table
        ' Detail for Location : L1 Position lay out : 3".
        Me.Text = "Please enter Table Detail for Location : " & XX_Loc_Code & " Position lay out : " & XX_FI_Table_Template_Master_sr_no
        Txt_path.Text = My.Application.Info.DirectoryPath


        Call Load_data()


    End Sub

    Private Sub Cmd_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_Exit.Click
        ' Closes the form without saving anything.
        Me.Dispose()
    End Sub

    Private Sub Cmd_Open_Folder_Click(sender As Object, e As EventArgs) Handles Cmd_Open_Folder.Click
        Dim D_Path As String = ""
        Dim D_Pic As System.Drawing.Image = Nothing
        OpenFileDialog1.Filter = "Picture Files|*.jpg;*.bmp;*.ico"
        ' CreateDirectory does not fail when the folder already exists, so reaching it in that
        ' case changes nothing.
        If Dir(My.Application.Info.DirectoryPath & "\Pictures", FileAttribute.Normal) = "" Then
            System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Pictures")
        End If
        If Dir(My.Application.Info.DirectoryPath & "\Pictures\Tables", FileAttribute.Normal) = "" Then
            System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Pictures\Tables")
        End If

        Dim X_Size As Size = New Size(52, 52)
        OpenFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\Pictures\Tables"

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        Dim sz As Size = New Size(52, 52)
        If OpenFileDialog1.FileName <> "" Then

            D_Path = OpenFileDialog1.FileName
            Dim X_Picture As System.Drawing.Bitmap
            ' Copying into a new Bitmap inside Using releases the file, so the picture file is not
            ' held open while it is shown.
            Using X_File_Bmp As New Bitmap(D_Path)
                X_Picture = New Bitmap(X_File_Bmp)
            End Using
            Cmd_Image.Image = X_Picture
            Cmd_Image.ImageSize = sz
            ' The stored text is always "\Pictures\Tables\" plus the bare file name, wherever the
            ' file was picked. For example, C:\x\t1.jpg is stored as "\Pictures\Tables\t1.jpg",
            ' and Load_data later prefixes the application folder to it.
            lbl_Picutre_Path.Text = "\Pictures\Tables\" & Dir(D_Path.Trim, FileAttribute.Normal)
        End If
    End Sub

    Private Sub Cmd_Picture_Cancel_Click(sender As Object, e As EventArgs) Handles Cmd_Picture_Cancel.Click
        ' With the label cleared, the next save stores an empty Image_File_Name, and Load_data
        ' then skips loading an image.
        lbl_Picutre_Path.Text = ""
        Cmd_Image.Image = Nothing
    End Sub

    Private Sub Cmd_Save_Click(sender As Object, e As EventArgs) Handles Cmd_Save.Click
        Dim xResult As String = ""


        ' On success, style 64 shows the message as information and the form closes. On failure,
        ' the form stays open so the entry can be changed.
        If M_Save_Proc("ADD", xResult) = True Then
            MsgBox(xResult, 64, PrisaTro_General_Variables.M_MsgBox_Title)

            Me.Dispose()
        Else
            MsgBox(xResult, MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)

        End If


    End Sub
    Private Function M_Save_Proc(ByVal pAction As String, ByRef X_Result_Str As String) As Boolean


        Dim X_Data_Set As New DataSet("FI_Table_Master")
        Dim xSQL As String = ""

        Dim xErrStr As String = ""
        ' The function returns False unless the call to PrisaTroTrans is reached and returns its
        ' own result.
        M_Save_Proc = False
        Dim X_Data_TAbLE As New DataTable("FI_Table_Master")
        Dim Q_Xml_String As String = ""

        ' These column names and types become the XML element names that the save routine
        ' receives.
        X_Data_TAbLE.Columns.Add("loc_code", GetType(String))
        X_Data_TAbLE.Columns.Add("Table_Grp_cd", GetType(Int16))

        X_Data_TAbLE.Columns.Add("FI_Table_Template_Master_sr_no", GetType(Int16))
        X_Data_TAbLE.Columns.Add("Table_no", GetType(String))
        X_Data_TAbLE.Columns.Add("Nos_Of_Persons", GetType(Int16))
        X_Data_TAbLE.Columns.Add("Image_File_Name", GetType(String))
        X_Data_TAbLE.Columns.Add("IOT", GetType(Int16))

        Dim NewRow As DataRow = X_Data_TAbLE.NewRow
        NewRow("loc_code") = XX_Loc_Code
        NewRow("Table_Grp_cd") = XX_Table_Grp_cd
        NewRow("FI_Table_Template_Master_sr_no") = XX_FI_Table_Template_Master_sr_no
        NewRow("Table_no") = Txt_Table_no.Text.Trim
        NewRow("Nos_Of_Persons") = DB_Nos_Of_Persons.Value
        NewRow("Image_File_Name") = lbl_Picutre_Path.Text.Trim
        NewRow("IOT") = db_IOT.Value
        X_Data_TAbLE.Rows.Add(NewRow)

        X_Data_Set.Tables.Add(X_Data_TAbLE)


        ' The DataSet and the table share the name FI_Table_Master, so the XML looks like
        ' <FI_Table_Master><FI_Table_Master><loc_code>L1</loc_code>…</FI_Table_Master></FI_Table_Master>.
        Q_Xml_String = X_Data_Set.GetXml()

        Dim pComputerName As String = My.Computer.Name
        Dim pIP As String = PrisaTro_General_Variables.M_Proc_Get_Local_IP
        ' pMAC stays empty, and the value from GetMacAddress is passed as pMACID.
        Dim pMAC As String = ""
        Dim pMACID As String = PrisaTro_General_Variables.GetMacAddress
        Dim ClsObj As New PrisaTroTrans(True, PrisaTro_General_Variables.M_User_Name, PrisaTro_General_Variables.M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, PrisaTro_General_Variables.M_SQL_User, "")
        ' The Boolean and the message in X_Result_Str come back from the save routine unchanged,
        ' and the click handlers show that message.
        Return ClsObj.M_Proc_Save_FI_Table_Master(pAction, XX_Loc_Code, Q_Xml_String, pComputerName, pIP, pMACID, pMAC, X_Result_Str)

    End Function

    Private Sub Load_data()
        'Check if master data entry can be done for this Table Group
        Dim ClsObj As New PrisaTroTrans(True, PrisaTro_General_Variables.M_User_Name, PrisaTro_General_Variables.M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, PrisaTro_General_Variables.M_SQL_User, "")
        Dim xSQL As String = ""
        Dim xErrStr As String = ""
        Dim X_Data_Set As New DataSet
        Dim D_Path As String = ""
        Dim D_Pic As System.Drawing.Image
        Dim D_Width As Int16 = 66
        Dim D_Height As Int16 = 61

        xSQL = "select * from FI_Table_Master "
        ' Single quotes are doubled so a location containing an apostrophe still forms a valid
        ' string literal. The two numeric keys are appended as they are.
        xSQL = xSQL & " where loc_code='" & Replace(XX_Loc_Code, "'", "''") & "'"
        xSQL = xSQL & " and   Table_Grp_cd=" & XX_Table_Grp_cd
        xSQL = xSQL & " and   FI_Table_Template_Master_sr_no=" & XX_FI_Table_Template_Master_sr_no
        Dim sz As Size = New Size(52, 52)
        Try
            X_Data_Set = ClsObj.GetDataSet(xSQL, xErrStr, "")
            ' An error string is turned into an exception so that the Catch block shows it in a
            ' message box.
            If xErrStr.Trim <> "" Then
                Throw New Exception(xErrStr)
            End If
            ' Only the first row returned is shown. Delete is enabled only when a record exists.
            If X_Data_Set.Tables(0).Rows.Count > 0 Then ' Check if data entry
                Cmd_Delete.Enabled = True
                Txt_Table_no.Text = X_Data_Set.Tables(0).Rows(0)("Table_no").ToString.Trim
                DB_Nos_Of_Persons.Value = X_Data_Set.Tables(0).Rows(0)("Nos_Of_Persons").ToString.Trim
                lbl_Picutre_Path.Text = X_Data_Set.Tables(0).Rows(0)("Image_File_Name").ToString.Trim
                ' IOT is reset to 0 first, so a DBNull value in the database leaves 0 on the
                ' control.
                db_IOT.Value = 0
                If Not IsDBNull(X_Data_Set.Tables(0).Rows(0)("IOT")) Then
                    db_IOT.Value = X_Data_Set.Tables(0).Rows(0)("IOT").ToString.Trim
                End If

                If lbl_Picutre_Path.Text.Trim <> "" Then
                    D_Path = My.Application.Info.DirectoryPath & "\" & lbl_Picutre_Path.Text.Trim
                    ' The image is loaded only when the file exists. Otherwise the path label
                    ' still shows the stored path but the button keeps its default look.
                    If Dir(D_Path, FileAttribute.Normal) <> "" Then
                        Dim D_Picture As System.Drawing.Bitmap
                        Using D_File_Bmp As New Bitmap(D_Path)
                            D_Picture = New Bitmap(D_File_Bmp)
                        End Using

                        Cmd_Image.Width = D_Width
                        Cmd_Image.Height = D_Height
                        Cmd_Image.BaseColor = Color.White
                        Cmd_Image.Image = D_Picture
                        Cmd_Image.ImageSize = sz

                    End If
                End If


            Else
                Cmd_Delete.Enabled = False
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)

        End Try

    End Sub

    Private Sub Cmd_Delete_Click(sender As Object, e As EventArgs) Handles Cmd_Delete.Click
        Dim xResult As String = ""


        ' Delete sends the same row built from the current control values, with the action
        ' "DELETE", and closes the form on success.
        If M_Save_Proc("DELETE", xResult) = True Then
            MsgBox(xResult, 64, PrisaTro_General_Variables.M_MsgBox_Title)

            Me.Dispose()
        Else
            MsgBox(xResult, MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)

        End If
    End Sub
End Class
