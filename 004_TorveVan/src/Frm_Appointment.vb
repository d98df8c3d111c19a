' Modal-style appointment dialog: the caller passes in a customer, item, service provider and
' date, then reads the public XX_ fields afterwards, with XX_Confirm telling which button ended
' the dialog.
Imports Newtonsoft.Json
Imports System.Web
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Data
Imports System.Data.DataTableExtensions
Imports C1.Win.C1FlexGrid

Public Class Frm_Appointment
    Public XX_CustomerID As Long
    Public XX_ItemID As Long
    Public XX_ServiceProvider_Id As Long
    Public XX_SelctedDT As DateTime
    ''' <summary>
    ''' Starts False, so a form dismissed without pressing either button reads as not confirmed.
    ''' </summary>
    Public XX_Confirm As Boolean = False

    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_Ds As New DataSet
    ''' <summary>
    ''' InitializeComponent runs first so the designer controls exist before any field is set.
    ''' </summary>
    Public Sub New(ByVal X_CustomerID As Long, ByVal X_ItemID As Long, ByVal X_ServiceProvider_Id As Long, ByVal X_SelctedDT As DateTime)
        InitializeComponent()
        XX_CustomerID = X_CustomerID
        XX_ItemID = X_ItemID
        XX_ServiceProvider_Id = X_ServiceProvider_Id
        XX_SelctedDT = X_SelctedDT
    End Sub
    Private Sub Frm_Appointment_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Private Sub LoadScreen()

    End Sub
    Private Sub MB_Cmd_Cancel_Click(sender As Object, e As EventArgs) Handles MB_Cmd_Cancel.Click
        XX_Confirm = False
        ' Hiding rather than closing keeps the instance alive, so the caller can still read
        ' XX_Confirm.
        Me.Hide()
    End Sub
    Private Sub Cmd_MB_Confirm_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Confirm.Click
        XX_Confirm = True
        Me.Hide()
    End Sub
End Class
