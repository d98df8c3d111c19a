''' <summary>
''' Shows a panel of counter buttons and returns the counter picked by the user through the public
''' XX_Selected_Counter field. On load, Fill_Counter builds one button per configured counter, and
''' the Billed button rebuilds the panel with only the counters found in FI_GIISHEAD rows with
''' OrderType 2. Both builders load the same order rows, by TCP server on TAB stations or by direct
''' query otherwise, and highlight any counter that has matching rows. A click stores the button's
''' tag and hides the form rather than closing it, so the caller can still read the selection.
''' </summary>
Public Class Frm_Counter_Selection

    ''' <summary>
    ''' Holds the buttons now on the panel, indexed from 1; element 0 is never filled.
    ''' </summary>
    Dim X_Button() As ThinkSoftLib001.ThinkSoftLib001
    Dim X_ButtonTableGroup() As ThinkSoftLib001.ThinkSoftLib001
    Dim X_Color_Selected_Button As Color = Color.Tan
    Dim X_Color_NOT_Selected_Button As Color
    Dim X_Billed_Font As Font = New Font("Arial", 14.0F, FontStyle.Bold)
    ''' <summary>
    ''' Set by Button_Action to the trimmed tag of the clicked button; stays empty until a button is
    ''' clicked.
    ''' </summary>
    Public XX_Selected_Counter As String = ""
    Private Sub Frm_Counter_Selection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fill_Counter()
        ' Resizing runs after Fill_Counter, so the buttons already exist when the form is scaled.
        Main.Resize_Form(Me)
        Me.Text = Me.Text & " User : " & M_User_First_Name
    End Sub

    Private Sub ThinkSoftLib0011_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThinkSoftLib0011.Click

    End Sub
    Private Sub Button_Action(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Tag holds the same counter code as the button text, so the selection is that code.
        XX_Selected_Counter = sender.tag.ToString.Trim
        ' Hiding keeps the form and this field alive for the code that showed it.
        Me.Hide()
    End Sub

    Private Sub Fill_Counter()
        Pnl_Tables.Controls.Clear()
        ' Upper bound 48 gives slots 1 to 48, because the loop below starts at index 1.
        X_Button = New ThinkSoftLib001.ThinkSoftLib001(48) {}

        Dim QRY As String = ""
        Dim errmsg As String = ""

        Dim X_Sno As Int16 = 1
        Dim X_BtnWidth As Int16 = 105
        Dim X_BtnHeight As Int16 = 80

        Dim X_Left As Int16 = 0
        Dim X_Top As Int16 = 0
        Dim S_R_NO As String = ""
        Dim X_Counter_Code As String = ""
        Dim dsfill As DataSet = New DataSet
        Try

            QRY = "select REF_NO,D_C_P_REF_NO from FI_GIISHEAD where OrderType=2"

            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = QRY
                ' The return value is ignored, so a failed fetch leaves dsfill without tables and
                ' the Select further down throws into the Catch.
                If GetDataSet_FROM_TCPSERVER(QRY, dsfill, True, Nothing) = True Then
                End If
            Else
                dsfill = GetDataSet(QRY, errmsg, "", True)
            End If


            Dim X_Font As Font = New Font("Arial", 14.0F, FontStyle.Bold)

            For i As Int16 = 1 To M_FI_StationMaster.Numbers_Of_Counter
                ' Builds codes such as StationID "S1" with serial 3 giving "S1CR03"; Right keeps
                ' the last two digits, so serial 12 gives "S1CR12".
                X_Counter_Code = M_FI_StationMaster.StationID.ToString.Trim & "CR" & Microsoft.VisualBasic.Strings.Right("0" & X_Sno.ToString.Trim, 2)
                X_Button(X_Sno) = New ThinkSoftLib001.ThinkSoftLib001()
                X_Button(X_Sno).Width = X_BtnWidth
                X_Button(X_Sno).Height = X_BtnHeight
                X_Button(X_Sno).Left = X_Left
                X_Button(X_Sno).Top = X_Top
                X_Button(X_Sno).TabStop = False
                X_Button(X_Sno).Text = X_Counter_Code
                X_Button(X_Sno).Font = X_Font
                X_Button(X_Sno).Tag = X_Counter_Code
                X_Button(X_Sno).ForeColor = Color.Green
                AddHandler X_Button(X_Sno).Click, AddressOf Button_Action
                Pnl_Tables.Controls.Add(X_Button(X_Sno))
                ' Buttons are 105 wide and step 107 to the right, leaving a 2 pixel gap.
                X_Left = X_Left + 107
                ' A counter that appears in D_C_P_REF_NO of any OrderType 2 row is drawn green
                ' with white text; other counters keep green text on the default base.
                Dim ROWCMBO() As DataRow = dsfill.Tables(0).Select("D_C_P_REF_NO='" & X_Counter_Code.Trim & "'")
                If ROWCMBO.Count > 0 Then
                    X_Button(X_Sno).BaseColor = Color.Green
                    X_Button(X_Sno).ForeColor = Color.White
                End If

                ' Every sixth button ends a row: button 6 sits at left 535, and button 7 starts
                ' again at left 0, top 82.
                If X_Sno Mod 6 = 0 Then
                    X_Left = 0
                    X_Top = X_Top + 82
                End If

                X_Sno = X_Sno + 1
            Next

        Catch ex As Exception
            Dim X As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            X.ShowDialog()
            X.Dispose()
        End Try
    End Sub

    Private Sub Re_Color_Table_Button(ByVal X_Table_Grp_Cd As Int16)

        ' Starts at 1 to match the 1-based filling of the button arrays; the button whose tag
        ' equals the group code gets Tan, and every other button gets the unselected colour.
        For i As Int16 = 1 To UBound(X_ButtonTableGroup)
            If X_ButtonTableGroup(i).Tag = X_Table_Grp_Cd Then
                X_ButtonTableGroup(i).BaseColor = X_Color_Selected_Button
            Else
                X_ButtonTableGroup(i).BaseColor = X_Color_NOT_Selected_Button
            End If
        Next
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' The flag is set before disposing, so it is already true when control returns to the code
        ' that showed this form.
        M_Counter_Logut = True
        Me.Dispose()
    End Sub

    Private Sub Cmd_MB_Billed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Billed.Click
        Fill_Counter_Billed()
    End Sub

    Private Sub Fill_Counter_Billed()
        Dim dstx As DataSet = New DataSet
        Dim QRY As String = ""
        Dim errmsg As String = ""

        Dim X_Sno As Int16 = 1
        Dim X_BtnWidth As Int16 = 105
        Dim X_BtnHeight As Int16 = 80

        Dim X_Left As Int16 = 0
        Dim X_Top As Int16 = 0
        Dim S_R_NO As String = ""
        Dim X_Counter_Code As String = ""

        ' DISTINCT yields one row per counter code that has OrderType 2 orders, so each counter
        ' gets a single button.
        QRY = "select distinct D_C_P_REF_NO from FI_GIISHEAD where OrderType=2"
        If M_FI_StationMaster.StationType = "TAB" Then
            M_TCP_IP_PASS_QUERY = QRY
            If GetDataSet_FROM_TCPSERVER(QRY, dstx, True, Nothing) = True Then
            End If
        Else
            dstx = GetDataSet(QRY, errmsg, "", True)
        End If

        ' When nothing is found, the message is shown and the panel keeps its current buttons.
        If dstx Is Nothing OrElse dstx.Tables.Count = 0 OrElse dstx.Tables(0).Rows.Count = 0 Then

            Dim X As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Record not found....!", "", True, 0, True)
            X.ShowDialog()
            X.Dispose()
            Exit Sub
        End If

        ' The controls are copied first because Clear empties the collection, and the copied
        ' references are still needed for Dispose.
        Dim X_Old_Controls(Pnl_Tables.Controls.Count - 1) As Control
        Pnl_Tables.Controls.CopyTo(X_Old_Controls, 0)
        Pnl_Tables.Controls.Clear()
        For Each X_Old_Control As Control In X_Old_Controls
            X_Old_Control.Dispose()
        Next

        ' The bound is at least the row count, so indices 1 to Rows.Count fit; for example, 50
        ' rows give upper bound 50.
        X_Button = New ThinkSoftLib001.ThinkSoftLib001(Math.Max(48, dstx.Tables(0).Rows.Count)) {}
        Dim dsfill As DataSet = New DataSet
        Try

            QRY = "select REF_NO,D_C_P_REF_NO from FI_GIISHEAD where OrderType=2"

            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = QRY
                If GetDataSet_FROM_TCPSERVER(QRY, dsfill, True, Nothing) = True Then
                End If
            Else
                dsfill = GetDataSet(QRY, errmsg, "", True)
            End If

            ' Uses the shared field font instead of creating a new font on each rebuild.
            Dim X_Font As Font = X_Billed_Font

            For K As Int16 = 0 To dstx.Tables(0).Rows.Count - 1
                X_Counter_Code = dstx.Tables(0).Rows(K).Item(0).ToString.Trim
                X_Button(X_Sno) = New ThinkSoftLib001.ThinkSoftLib001()
                X_Button(X_Sno).Width = X_BtnWidth
                X_Button(X_Sno).Height = X_BtnHeight
                X_Button(X_Sno).Left = X_Left
                X_Button(X_Sno).Top = X_Top
                X_Button(X_Sno).TabStop = False
                X_Button(X_Sno).Text = X_Counter_Code
                X_Button(X_Sno).Font = X_Font

                X_Button(X_Sno).Tag = X_Counter_Code
                X_Button(X_Sno).ForeColor = Color.Green

                AddHandler X_Button(X_Sno).Click, AddressOf Button_Action
                Pnl_Tables.Controls.Add(X_Button(X_Sno))
                X_Left = X_Left + 107


                ' Both queries use the same OrderType filter, so a code read from the first
                ' normally matches rows in the second, and the button is drawn highlighted.
                Dim ROWCMBO() As DataRow = dsfill.Tables(0).Select("D_C_P_REF_NO='" & X_Counter_Code.Trim & "'")
                If ROWCMBO.Count > 0 Then
                    X_Button(X_Sno).BaseColor = Color.Green
                    X_Button(X_Sno).ForeColor = Color.White
                End If

                ' Wraps after each sixth button, the same grid as Fill_Counter.
                If X_Sno Mod 6 = 0 Then
                    X_Left = 0
                    X_Top = X_Top + 82
                End If

                X_Sno = X_Sno + 1
            Next

        Catch ex As Exception
            Dim X As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            X.ShowDialog()
            X.Dispose()
        End Try


    End Sub

    Private Sub Cmd_Mb_Change_Mode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Mb_Change_Mode.Click
        ' The mode form is shown modally and receives this form; disposal and the reset of
        ' M_Mode_Code_Link happen only after it closes.
        Dim Frm As New Frm_Select_Mode(Me)
        Frm.ShowDialog()
        Me.Dispose()
        Frm.Dispose()
        Me.Close()
        M_Mode_Code_Link = 0
    End Sub
End Class
