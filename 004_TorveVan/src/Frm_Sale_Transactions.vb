' Builds the item menu of the sales form for one item group, laid out as pages of picture or text
' buttons. Fill_Items_As_Per_Group fetches the group's items over a socket when the station is a
' tablet, or by a database query otherwise. It then releases the previous buttons through
' Release_Item_Button, rebuilds the form-level 1-based arrays Pnl_Item_Array, Cmd_MB_Item,
' Cmd_MB_Item_Desc and lbl_Stock_Display, and shows page 1. The previous and next handlers step
' Pnl_Main_Item_Array_POSITION over those panels and set the paging buttons' enabled state. Item
' clicks pass the button's tag and text on to Item_Button_Action_Sub.
Option Explicit On
Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Math
Imports System.Drawing.Font
Imports C1.Win.C1FlexGrid
Imports System.Web
Imports System.Management
Imports Newtonsoft

Partial Public Class Frm_Sale_Transactions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' X_Grp_Cd selects the items and is stored as the current group, while X_Grp_Name is only
    ''' stored and shown in the window title.
    ''' </summary>
    Private Sub Fill_Items_As_Per_Group(ByVal X_Grp_Cd As String, ByVal X_Grp_Name As String)
        Dim X_SQL As String = ""
        Dim X_Err As String = ""
        Dim Tbl_Items As DataSet = New DataSet
        Dim Row_Pnl As Int16 = 0
        Dim Col_Pnl As Int16 = 3
        Dim ii As Int16 = 1
        Dim JJ As Int16 = 1
        Dim X_PAGE As Int16 = 1

        Dim Tbl_Fill_Entity_Properties As DataSet = New DataSet
        ' These defaults of 32 buttons per page and 4 per row apply unless the form-level settings
        ' checked below are positive.
        Dim X_Total_Item_In_Frame As Short = 32
        Dim X_Total_Item_In_Row As Short = 4
        Dim X_Ceiling_Round As Double = 0

        If XX_Total_Item_In_Frame > 0 Then
            X_Total_Item_In_Frame = XX_Total_Item_In_Frame
        End If
        If XX_Total_Item_In_Row > 0 Then
            X_Total_Item_In_Row = XX_Total_Item_In_Row
        End If

        Dim X_Language_ID As Int16
        X_Language_ID = XX_LanguageID
        ' For a selected language other than 1, X_Language_ID takes the Display_Desc of that
        ' language's row. It keeps XX_LanguageID when the query reports an error or finds no row.
        If XX_Language_ID_Selected > 1 Then
            X_SQL = "select Display_Desc from FI_Language_Master where Language_ID =" & XX_Language_ID_Selected
            Dim Tbl_Emp_Master As DataSet = New DataSet
            Tbl_Emp_Master = GetDataSet_NEW(X_SQL, X_Err, "", True)
            If X_Err.Trim = "" Then
                If Tbl_Emp_Master.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(Tbl_Emp_Master.Tables(0).Rows(0)) Then
                        X_Language_ID = Tbl_Emp_Master.Tables(0).Rows(0).Item(0).ToString.Trim
                    End If
                End If
            End If
        End If

        XX_Current_Grp_Cd = X_Grp_Cd
        XX_Current_Grp_Name = X_Grp_Name
        XXLastGroupBtnPressed = GetUpperCode(X_Grp_Cd, XXLastGroup_Name_BtnPressed)
        ' M_TCP_IP_PASS_GRP_CD carries the group code only for the duration of the socket request
        ' and is cleared afterwards. A non-blank reply has the gSocketStart and gSocketEnd markers
        ' stripped before its XML is turned into Tbl_Items.
        If M_FI_StationMaster.StationType = "TAB" Then
            Dim TabDetail As DataSet = New DataSet("SocketDetail")
            TabDetail = GetTabInformation()
            M_TCP_IP_PASS_GRP_CD = X_Grp_Cd
            Dim X_Data As String = GetDataFromSocket_NEW("RQ_GET_ITEMS_AGAINST_GROUP", TabDetail, Tbl_Items, 15, 4, X_Grp_Cd.ToString.Trim, "Getting Item Group", Me)

            '-----------------
            If X_Data.Trim <> "" Then
                X_Data = X_Data.Replace(gSocketStart, "")
                X_Data = X_Data.Replace(gSocketEnd, "")
                Dim DsTmp As New DataSet
                Tbl_Items = M_Proc_XML_TO_DataSet(X_Data)
            End If
            '-----------------

            M_TCP_IP_PASS_GRP_CD = ""
        Else


            ' Rows are picked with Select first and removed afterwards, so the removal loop walks
            ' a separate array rather than the Rows collection it is changing. This drops every
            ' row whose ItemCount is 0.
            X_SQL = M_Proc_Get_Item_Against_Group_Query(X_Grp_Cd)
            Tbl_Items = GetDataSet_NEW(X_SQL, X_Err, "", True)
            Dim xrow() As DataRow
            xrow = Tbl_Items.Tables(0).Select("ItemCount = 0")
            Dim drow As DataRow
            For Each drow In xrow
                Tbl_Items.Tables(0).Rows.Remove(drow)
            Next


        End If


        ' The title is rebuilt from X_Original_Text on every call, so switching groups replaces
        ' the " Grp:" suffix instead of stacking it.
        Me.Text = X_Original_Text.Trim & " Grp: " & X_Grp_Name.Trim


        '------------
        Try
            ' The old pages and buttons are torn down before the arrays are redimensioned below,
            ' while the references still exist. Any exception here is swallowed so that building
            ' the new menu still goes ahead.
            For I As Int16 = 1 To UBound(Pnl_Item_Array)
                '--------
                For J As Int16 = 1 To UBound(Cmd_MB_Item)
                    Pnl_Item_Array(I).Controls.Remove(Cmd_MB_Item(J))
                Next
                '--------

                Me.Controls.Remove(Pnl_Item_Array(I))
                Pnl_Item_Array(I).Dispose()
            Next
            For J As Int16 = 1 To UBound(Cmd_MB_Item)
                ' Release_Item_Button frees each old button's image, fonts and labels, which would
                ' otherwise stay held once ReDim drops the references.
                Release_Item_Button(J)
            Next
        Catch ex As Exception
        End Try

        '-----------

        '--------------
        If Tbl_Items.Tables.Count = 0 Then
            Cmd_Item_PREVIOUS.Enabled = False
            Cmd_Item_PREVIOUS.ForeColor = Color.Gray
            Cmd_Item_NEXT.Enabled = False
            Cmd_Item_NEXT.ForeColor = Color.Gray
            Exit Sub
        End If
        If Tbl_Items.Tables(0).Rows.Count = 0 Then
            Cmd_Item_PREVIOUS.Enabled = False
            Cmd_Item_PREVIOUS.ForeColor = Color.Gray
            Cmd_Item_NEXT.Enabled = False
            Cmd_Item_NEXT.ForeColor = Color.Gray
            Exit Sub
        End If

        ' The page count is the ceiling of rows / frame. With 32 per frame, 70 rows give 2.19, so
        ' Int(2.19) + 1 gives 3 pages, as do 80 rows (2.5). 90 rows give 2.81, which the Int16
        ' X_PAGE rounds to 3 pages.
        If Tbl_Items.Tables(0).Rows.Count <= X_Total_Item_In_Frame Then
            X_PAGE = 1
        Else
            If Tbl_Items.Tables(0).Rows.Count Mod X_Total_Item_In_Frame = 0 Then
                X_PAGE = Tbl_Items.Tables(0).Rows.Count / X_Total_Item_In_Frame
            Else
                X_Ceiling_Round = Val(Tbl_Items.Tables(0).Rows.Count) / Val(X_Total_Item_In_Frame)
                If (X_Ceiling_Round - Int(X_Ceiling_Round)) <= 0.5 Then
                    X_PAGE = Int(X_Ceiling_Round) + 1
                Else
                    X_PAGE = Tbl_Items.Tables(0).Rows.Count / X_Total_Item_In_Frame
                End If
            End If
        End If
        '--------------

        ReDim Pnl_Item_Array(X_PAGE)
        ReDim Cmd_MB_Item(Tbl_Items.Tables(0).Rows.Count)
        ReDim Cmd_MB_Item_Desc(Tbl_Items.Tables(0).Rows.Count)
        ReDim lbl_Stock_Display(Tbl_Items.Tables(0).Rows.Count)
        ' The sample button is passed to M_Proc_Transfer_Property_MB_BUTTON for each new button.
        ' For frames of more than 32 items, its font is shrunk first.
        If X_Total_Item_In_Frame > 32 Then
            Cmd_Item_Sample.Font = New Font("Arial", 7, FontStyle.Bold)
        End If

        For I As Int16 = 1 To X_PAGE
            ' Every page panel takes the place and size of Pnl_Menu_Items, so all pages overlap on
            ' one spot. The panel's Tag holds its page number.
            Pnl_Item_Array(I) = New Panel
            Pnl_Item_Array(I).Top = Pnl_Menu_Items.Top
            Pnl_Item_Array(I).Left = Pnl_Menu_Items.Left
            Pnl_Item_Array(I).Width = Pnl_Menu_Items.Width
            Pnl_Item_Array(I).Height = Pnl_Menu_Items.Height
            Pnl_Item_Array(I).Tag = I
            Me.Controls.Add(Pnl_Item_Array(I))


            Row_Pnl = 0
            JJ = 1
            Col_Pnl = 0
            ' ii is not reset per page: with 32 per frame, page 2 starts at button 33. The inner
            ' loop leaves early once the last row is placed, so the last page may be partly
            ' filled.
            For J As Int16 = 1 To X_Total_Item_In_Frame


                Cmd_MB_Item(ii) = New ThinkSoftLib001.ThinkSoftLib001
                Cmd_MB_Item(ii).Top = Row_Pnl
                Cmd_MB_Item(ii).Left = Col_Pnl
                Cmd_MB_Item(ii).Height = 40

                Cmd_MB_Item_Desc(ii) = New Label
                Cmd_MB_Item_Desc(ii).Visible = False

                ' Add_Text and Add_Tag are given the 1-based ii. The tag set here is what
                ' Item_Button_Action later passes on.
                Cmd_MB_Item(ii).Text = Add_Text(Tbl_Items, ii, X_Language_ID)
                Cmd_MB_Item(ii).Tag = Add_Tag(Tbl_Items, ii)

                Call M_Proc_Transfer_Property_MB_BUTTON(Cmd_Item_Sample, Cmd_MB_Item(ii), False)

                ' GROUP rows are tinted light green. A non-blank IBC below still overrides this
                ' tint.
                If Tbl_Items.Tables(0).Rows(ii - 1).Item("TYPE").ToString.Trim = "GROUP" Then
                    Cmd_MB_Item(ii).BaseColor = Color.LightGreen
                End If


                '-----------
                If Tbl_Items.Tables(0).Rows(ii - 1).Item("IBC").ToString.Trim <> "" Then
                    Dim X As Array
                    X = Split(Tbl_Items.Tables(0).Rows(ii - 1).Item("IBC").ToString.Trim, ",")
                    Cmd_MB_Item(ii).BaseColor = Color.FromArgb(X(0), X(1), X(2), X(3))
                    Cmd_MB_Item(ii).OnColor = Color.FromArgb(X(0), X(1), X(2), X(3))


                    X = Split(Tbl_Items.Tables(0).Rows(ii - 1).Item("IFC").ToString.Trim, ",")
                    Cmd_MB_Item(ii).ForeColor = Color.FromArgb(X(0), X(1), X(2), X(3))

                End If
                '-----------


                If Not XX_Pictures_Off AndAlso (File.Exists(My.Application.Info.DirectoryPath & "\Pictures\Items\" & Tbl_Items.Tables(0).Rows(ii - 1).Item("item_cd").ToString.Trim & ".jpg") Or File.Exists(My.Application.Info.DirectoryPath & "\Pictures\Items\" & Tbl_Items.Tables(0).Rows(ii - 1).Item("item_cd").ToString.Trim & ".jpeg")) Then
                    Cmd_MB_Item_Desc(ii) = New Label()
                    Dim XX_Button_Height As Int16 = 0
                    XX_Button_Height = Cmd_MB_Item(ii).Height
                    Cmd_MB_Item_Desc(ii).Visible = True
                    Cmd_MB_Item_Desc(ii).Text = Tbl_Items.Tables(0).Rows(ii - 1).Item("ITEM_DESC").ToString.Trim
                    Cmd_MB_Item_Desc(ii).Top = XX_Button_Height * 0.8
                    Cmd_MB_Item_Desc(ii).Left = 1
                    Cmd_MB_Item_Desc(ii).Width = Cmd_MB_Item(ii).Width - 3
                    Cmd_MB_Item_Desc(ii).Font = New Font("Arial", 8, FontStyle.Bold)
                    Cmd_MB_Item(ii).Controls.Add(Cmd_MB_Item_Desc(ii))

                    ' A price line is added only when rate display is on, with three decimals when
                    ' Rate_Decimal is 3 and two otherwise. Outside language 1, a non-blank "Second
                    ' Language" value replaces ITEM_DESC.
                    If M_User_Rate_Display = True Then
                        If XX_Language_ID_Selected = 1 Or X_Language_ID = 1 Then
                            If M_Company_Data.Rate_Decimal = 3 Then
                                Cmd_MB_Item_Desc(ii).Text = Tbl_Items.Tables(0).Rows(ii - 1).Item("ITEM_DESC").ToString.Trim & vbNewLine & Format(Get_Price(Tbl_Items.Tables(0).Rows(ii - 1)), "###,#0.000")
                            Else
                                Cmd_MB_Item_Desc(ii).Text = Tbl_Items.Tables(0).Rows(ii - 1).Item("ITEM_DESC").ToString.Trim & vbNewLine & Format(Get_Price(Tbl_Items.Tables(0).Rows(ii - 1)), "###,#0.00")
                            End If
                        Else
                            If Tbl_Items.Tables(0).Rows(ii - 1).Item("Second Language").ToString.Trim <> "" Then
                                Cmd_MB_Item_Desc(ii).Text = Tbl_Items.Tables(0).Rows(ii - 1).Item("Second Language").ToString.Trim & vbNewLine & Format(Get_Price(Tbl_Items.Tables(0).Rows(ii - 1)), If(M_Company_Data.Rate_Decimal = 3, "###,#0.000", "###,#0.00"))
                            Else
                                Cmd_MB_Item_Desc(ii).Text = Tbl_Items.Tables(0).Rows(ii - 1).Item("ITEM_DESC").ToString.Trim & vbNewLine & Format(Get_Price(Tbl_Items.Tables(0).Rows(ii - 1)), If(M_Company_Data.Rate_Decimal = 3, "###,#0.000", "###,#0.00"))
                            End If
                        End If
                    Else
                        If XX_Language_ID_Selected = 1 Or X_Language_ID = 1 Then
                            Cmd_MB_Item_Desc(ii).Text = Tbl_Items.Tables(0).Rows(ii - 1).Item("ITEM_DESC").ToString.Trim
                        Else
                            If Tbl_Items.Tables(0).Rows(ii - 1).Item("Second Language").ToString.Trim <> "" Then
                                Cmd_MB_Item_Desc(ii).Text = Tbl_Items.Tables(0).Rows(ii - 1).Item("Second Language").ToString.Trim
                            Else
                                Cmd_MB_Item_Desc(ii).Text = Tbl_Items.Tables(0).Rows(ii - 1).Item("ITEM_DESC").ToString.Trim
                            End If
                        End If
                    End If

                    ' When Code_Req_With_Name is "Yes", the item code is prefixed, giving for
                    ' example "A12:Tea".
                    If M_FI_StationMaster.Code_Req_With_Name.Trim = "Yes" Then
                        Cmd_MB_Item_Desc(ii).Text = Tbl_Items.Tables(0).Rows(ii - 1).Item("ITEM_CD").ToString.Trim & ":" & Cmd_MB_Item_Desc(ii).Text
                    End If

                    Dim XPicSize As Size
                    XPicSize = New Drawing.Size
                    XPicSize.Height = XX_Button_Height * 0.75
                    XPicSize.Width = Cmd_MB_Item(ii).Width - 10

                    Cmd_MB_Item(ii).ImageSize = XPicSize
                    Cmd_MB_Item(ii).BaseColor = Color.White
                    Cmd_MB_Item(ii).BackColor = Color.White
                    Cmd_MB_Item(ii).Radius = 0
                    Cmd_MB_Item(ii).BaseStrokeColor = Color.White
                    ' The .jpg file is preferred and .jpeg is used only when no .jpg exists.
                    ' Image.FromFile keeps the file open until the image is disposed, which
                    ' Release_Item_Button does on the next rebuild.
                    Dim X_Pic_Path As String = My.Application.Info.DirectoryPath & "\Pictures\Items\" & Tbl_Items.Tables(0).Rows(ii - 1).Item("item_cd").ToString.Trim & ".jpg"
                    If Not File.Exists(X_Pic_Path) Then
                        X_Pic_Path = Path.ChangeExtension(X_Pic_Path, ".jpeg")
                    End If
                    Cmd_MB_Item(ii).Image = Image.FromFile(X_Pic_Path)
                    Cmd_MB_Item(ii).ImageAlign = ContentAlignment.TopCenter
                    Cmd_MB_Item(ii).TextImageRelation = TextImageRelation.TextAboveImage
                    Cmd_MB_Item(ii).Text = ""
                    Dim X_Desc_Font_Name As String = Tbl_Items.Tables(0).Rows(ii - 1).Item("Item_Button_Font_Name").ToString.Trim
                    ' The row's font name and size replace the Arial 8 set on the label above.
                    Dim X_Desc_Font_Size As Int16 = Tbl_Items.Tables(0).Rows(ii - 1).Item("Item_Button_Font_Size").ToString.Trim

                    Dim Desc_Fnt As New Font(X_Desc_Font_Name, X_Desc_Font_Size, FontStyle.Bold)
                    Cmd_MB_Item_Desc(ii).Font = Desc_Fnt
                    XPicSize = Nothing

                End If

                ' A stock badge is added only for rows with an Inventory_Item_Code. The value
                ' GetStock returns is shown, and XMin_Stock as it stands after that call decides
                ' the warning.
                If Tbl_Items.Tables(0).Rows(ii - 1).Item("Inventory_Item_Code").ToString.Trim <> "" Then
                    Dim XStkvalue As Double = 0
                    Dim XMin_Stock As Double = 0
                    Dim XMax_Stock As Double = 0

                    XStkvalue = GetStock(Tbl_Items.Tables(0).Rows(ii - 1).Item("Inventory_Item_Code").ToString.Trim, XMin_Stock, XMax_Stock)

                    lbl_Stock_Display(ii) = New Label()
                    lbl_Stock_Display(ii).AutoSize = True
                    lbl_Stock_Display(ii).Top = 5
                    lbl_Stock_Display(ii).Left = 1
                    Dim X_Remainder As Double
                    ' Mod 1 gives the fractional part, so 12 prints as "12" and 12.5 as "12.500".
                    ' Zero is written out as "0" because the "#####" format yields an empty string
                    ' for zero.
                    X_Remainder = XStkvalue Mod 1

                    If XStkvalue <> 0 Then
                        If X_Remainder = 0 Then
                            lbl_Stock_Display(ii).Text = Format(XStkvalue, "#####")
                        Else

                            lbl_Stock_Display(ii).Text = Format(XStkvalue, "###.000")
                        End If
                    Else
                        lbl_Stock_Display(ii).Text = "0"
                    End If
                    lbl_Stock_Display(ii).Font = New Font("Arial", 8, FontStyle.Bold)
                    Cmd_MB_Item(ii).TextAlign = ContentAlignment.BottomCenter
                    lbl_Stock_Display(ii).ForeColor = Color.White
                    lbl_Stock_Display(ii).BackColor = Color.Green
                    ' The warning applies only when a positive minimum exceeds the stock. For
                    ' example, minimum 10 with stock 4 gives "4<tab>Min<tab>10" in black on red.
                    If XMin_Stock > 0 Then
                        If XMin_Stock > XStkvalue Then
                            lbl_Stock_Display(ii).Font = New Font("Arial", 8, FontStyle.Bold)
                            lbl_Stock_Display(ii).Text = lbl_Stock_Display(ii).Text & vbTab & "Min" & vbTab & Format(XMin_Stock, "######")
                            lbl_Stock_Display(ii).BackColor = Color.Red
                            lbl_Stock_Display(ii).ForeColor = Color.Black
                            Cmd_MB_Item(ii).TextAlign = ContentAlignment.BottomCenter
                            lbl_Stock_Display(ii).AutoSize = True
                        End If
                    End If

                    Cmd_MB_Item(ii).Controls.Add(lbl_Stock_Display(ii))
                End If

                Pnl_Item_Array(I).Controls.Add(Cmd_MB_Item(ii))

                ' J counts within the page, so every page starts its rows afresh whatever the
                ' frame and row sizes are.
                If J Mod X_Total_Item_In_Row > 0 Then
                    Col_Pnl = Col_Pnl + Cmd_MB_Item(ii).Width + 2
                Else
                    Row_Pnl = Row_Pnl + Cmd_MB_Item(ii).Height + 2
                    Col_Pnl = 0
                End If


                ' Handlers are attached to each new button, and each button is disposed on the
                ' next rebuild.
                AddHandler Cmd_MB_Item(ii).Click, AddressOf Item_Button_Action
                AddHandler Cmd_MB_Item(ii).GotFocus, AddressOf Item_GotFocus
                AddHandler Cmd_MB_Item(ii).MouseHover, AddressOf X_Cmd_Mb_Button_MouseHover
                AddHandler Cmd_MB_Item(ii).LostFocus, AddressOf Item_Lost_Focus

                '------
                Dim X_font_name As String = Tbl_Items.Tables(0).Rows(ii - 1).Item("Item_Button_Font_Name").ToString.Trim
                ' The row's font name and size override the font taken from the sample. Because
                ' this font is not the sample's, Release_Item_Button disposes it later.
                Dim X_Font_Size As Int16 = Tbl_Items.Tables(0).Rows(ii - 1).Item("Item_Button_Font_Size").ToString.Trim

                Dim fnt As New Font(X_font_name, X_Font_Size, FontStyle.Bold)
                Cmd_MB_Item(ii).Font = fnt
                '------

                If Not IsDBNull(Tbl_Items.Tables(0).Rows(ii - 1).Item("Make_Time")) Then
                    If Val(Tbl_Items.Tables(0).Rows(ii - 1).Item("Make_Time").ToString) > 0 Then
                        Cmd_MB_Item(ii).Text = Cmd_MB_Item(ii).Text & " (" & Tbl_Items.Tables(0).Rows(ii - 1).Item("Make_Time").ToString & " Min)"
                    End If
                End If


                ' ii is only advanced when more rows remain, so it stops at the row count.
                If ii = Tbl_Items.Tables(0).Rows.Count Then
                    Exit For
                Else
                    ii = ii + 1
                End If
            Next


        Next I

        ' The template panel is hidden so that only the generated pages show, starting at page 1.
        Pnl_Menu_Items.Visible = False
        Pnl_Main_Item_Array_POSITION = 1

        Cmd_Item_PREVIOUS.Enabled = False
        Cmd_Item_PREVIOUS.ForeColor = Color.Gray

        Show_Item(Pnl_Main_Item_Array_POSITION)

        ' UBound(Cmd_MB_Item) equals the row count, so Next is enabled only when the rows exceed
        ' one frame. For example, 33 rows with 32 per frame enables Next.
        If UBound(Cmd_MB_Item) <= X_Total_Item_In_Frame Then
            Cmd_Item_PREVIOUS.Enabled = False
            Cmd_Item_PREVIOUS.ForeColor = Color.Gray
            Cmd_Item_NEXT.Enabled = False
            Cmd_Item_NEXT.ForeColor = Color.Gray
        Else
            Cmd_Item_PREVIOUS.Enabled = False
            Cmd_Item_PREVIOUS.ForeColor = Color.Gray
            Cmd_Item_NEXT.Enabled = True
            Cmd_Item_NEXT.ForeColor = Color.Black
        End If
        Cmd_Item_Sample.Visible = False
        Pnl_Main_Item_Array_POSITION = 1

        Tbl_Items.Dispose()
    End Sub

    ''' <summary>
    ''' Slots that were never filled are skipped. The image is disposed unless it is the sample's
    ''' own image. A label's font is disposed only while the label sits on the button: the hidden
    ''' description label created for every button is never added, and its font must not be
    ''' disposed. The button's font is spared when it is the sample's font or Control.DefaultFont.
    ''' </summary>
    Private Sub Release_Item_Button(ByVal X_Index As Int16)
        If Cmd_MB_Item(X_Index) Is Nothing Then Exit Sub
        If Cmd_MB_Item(X_Index).Image IsNot Nothing AndAlso Cmd_MB_Item(X_Index).Image IsNot Cmd_Item_Sample.Image Then Cmd_MB_Item(X_Index).Image.Dispose()
        If Cmd_MB_Item_Desc(X_Index) IsNot Nothing Then
            If Cmd_MB_Item_Desc(X_Index).Parent Is Cmd_MB_Item(X_Index) Then Cmd_MB_Item_Desc(X_Index).Font.Dispose()
            Cmd_MB_Item_Desc(X_Index).Dispose()
        End If
        If lbl_Stock_Display(X_Index) IsNot Nothing Then
            If lbl_Stock_Display(X_Index).Parent Is Cmd_MB_Item(X_Index) Then lbl_Stock_Display(X_Index).Font.Dispose()
            lbl_Stock_Display(X_Index).Dispose()
        End If
        If Cmd_MB_Item(X_Index).Font IsNot Cmd_Item_Sample.Font AndAlso Cmd_MB_Item(X_Index).Font IsNot Control.DefaultFont Then Cmd_MB_Item(X_Index).Font.Dispose()
        Cmd_MB_Item(X_Index).Dispose()
    End Sub

    ''' <summary>
    ''' The group button's Tag is taken as the group code and its Text as the group name. Any
    ''' failure is shown in the custom message box.
    ''' </summary>
    Private Sub Group_Button_Action(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Fill_Items_As_Per_Group(sender.tag.ToString.Trim, sender.text.ToString)
            Txt_Item_CD.Focus()
        Catch ex As Exception
            Dim MsgBox_ThinkSoft2 As MsgBoxThinkSoft = New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            MsgBox_ThinkSoft2.ShowDialog()
            MsgBox_ThinkSoft2.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' The trimmed text passed on can include a " (5 Min)" make-time suffix added during the build.
    ''' </summary>
    Private Sub Item_Button_Action(ByVal sender As Object, ByVal e As EventArgs)
        Item_Button_Action_Sub(sender.tag.ToString.Trim, sender.text.ToString.Trim)
    End Sub

    Private Sub Cmd_Item_NEXT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Item_NEXT.Click
        Try
            Cmd_Item_PREVIOUS.Enabled = True
            Cmd_Item_PREVIOUS.ForeColor = Color.Black

            ' Next is greyed when the move lands on the last page. With 3 pages, stepping from
            ' position 2 gives 2 + 1 = 3 = UBound, so Next is greyed and position becomes 3.
            If Pnl_Main_Item_Array_POSITION + 1 = UBound(Pnl_Item_Array) Then
                Cmd_Item_NEXT.Enabled = False
                Cmd_Item_NEXT.ForeColor = Color.Gray
            End If

            Pnl_Main_Item_Array_POSITION = Pnl_Main_Item_Array_POSITION + 1

            Call Show_Item(Pnl_Main_Item_Array_POSITION)
        Catch ex As Exception
            Dim MsgBox_ThinkSoft2 As MsgBoxThinkSoft = New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            MsgBox_ThinkSoft2.ShowDialog()
            MsgBox_ThinkSoft2.Dispose()
            Txt_Item_CD.Focus()
        End Try
        Txt_Item_CD.Focus()
    End Sub

    Private Sub Cmd_Item_PREVIOUS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Item_PREVIOUS.Click
        Try

            ' Next is re-enabled whenever there is more than one page. Previous is greyed once
            ' position 1 is reached.
            Pnl_Main_Item_Array_POSITION = Pnl_Main_Item_Array_POSITION - 1
            If UBound(Pnl_Item_Array) > 1 Then
                Cmd_Item_NEXT.Enabled = True
                Cmd_Item_NEXT.ForeColor = Color.Black
            Else
                Cmd_Item_NEXT.Enabled = False
                Cmd_Item_NEXT.ForeColor = Color.Gray
            End If

            Call Show_Item(Pnl_Main_Item_Array_POSITION)

            If Pnl_Main_Item_Array_POSITION = 1 Then
                Cmd_Item_PREVIOUS.Enabled = False
                Cmd_Item_PREVIOUS.ForeColor = Color.Gray
                Txt_Item_CD.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            Dim MsgBox_ThinkSoft2 As MsgBoxThinkSoft = New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)

            MsgBox_ThinkSoft2.ShowDialog()
            MsgBox_ThinkSoft2.Dispose()

            Txt_Item_CD.Focus()
        End Try
        Txt_Item_CD.Focus()
    End Sub

    Private Sub Cmd_MB_Delete_Row_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Delete_Row.Click
        Try
            ' This deletes the grid's current row, fg1.Row, and focus goes back to the item code
            ' box whether or not the deletion succeeds.
            Call Delete_Row(fg1.Row)
            Txt_Item_CD.Focus()
        Catch ex As Exception
            Dim MsgBox_ThinkSoft2 As MsgBoxThinkSoft = New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            MsgBox_ThinkSoft2.ShowDialog()
            MsgBox_ThinkSoft2.Dispose()

        End Try
        Txt_Item_CD.Focus()
    End Sub

End Class
