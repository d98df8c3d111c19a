' Lets the user pick a Combo2 item that has no rows yet in FI_Combo2_Items_Relation, and hands its
' ItemID back to the caller. On load, LoadData fills the read-only grid before the form is
' resized. Each button only sets XX_Combo_To_ItemID and hides the form, so the caller reads the
' field afterwards; 0 means nothing was chosen.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Convert
Imports System.Drawing.Font
Imports C1.Win.C1FlexGrid

Public Class Frm_Combo2_Copy_To_Item
    ' ===============================================================================================
    '       COMMON DECLARATION SECTION FOR ALL FORMS
    ' ===============================================================================================
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_DS As DataSet = New DataSet
    ''' <summary>
    ''' Result read by the caller once the form is hidden; it stays 0 unless Proceed runs with a
    ''' data row selected.
    ''' </summary>
    Public XX_Combo_To_ItemID As Int64 = 0
    '==================================================================================================
    ' END Of COMMON DECLARATION SECTION   END Of COMMON DECLARATION SECTION
    '==================================================================================================

    Private Sub Frm_Combo2_Copy_To_Item_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadData()
        Call Resize_Form(Me)
    End Sub
    '==================================================================================================
    '   FG LOADING        FG LOADING        FG LOADING        FG LOADING        FG LOADING
    '==================================================================================================
    Private Sub LoadData()
        X_Str = "select itemid"
        X_Str = X_Str & ",item_desc,sale_price "
        X_Str = X_Str & " from fi_itmmast"
        X_Str = X_Str & " where Product_Mode='Combo2'"
        ' Combos that already appear as a ComboID in the relation table are left out, so only
        ' combos with no component rows are listed.
        X_Str = X_Str & " and itemid not in (select distinct ComboID from FI_Combo2_Items_Relation)"
        X_DS = GetDataSet(X_Str, X_Error, "", True)
        Fg1_Combo_Items.DataSource = X_DS.Tables(0)
        M_Proc_Fg_Beautification(Fg1_Combo_Items, True)
        Fg1_Combo_Items.AllowEditing = False
    End Sub

    Private Sub Cmd_Proceed_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Proceed.Click
        ' Row is -1 with no selection and below Rows.Fixed on a header row, e.g. Fixed=1 with
        ' Row=0, so both cases give 0.
        If Fg1_Combo_Items.Row < Fg1_Combo_Items.Rows.Fixed Then
            XX_Combo_To_ItemID = 0
        Else
            XX_Combo_To_ItemID = Fg1_Combo_Items(Fg1_Combo_Items.Row, Fg1_Combo_Items.Cols.IndexOf("ItemID"))
        End If
        Me.Hide()
    End Sub

    Private Sub Cmd_Copy_To_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Copy_To.Click
        ' This button always returns 0, the same result as Proceed with no data row selected.
        XX_Combo_To_ItemID = 0
        Me.Hide()
    End Sub


End Class
