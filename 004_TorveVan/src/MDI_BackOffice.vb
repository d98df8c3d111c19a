' Defines the back-office main window as a Windows Forms form. It declares the menu items and the
' exit button as WithEvents fields, so methods can bind to their events through Handles clauses.
' It also holds private state for a SQL Server connection, a language choice and a child-form
' counter.
Imports ThinkHP
Imports System.Drawing.Printing
Imports System.IO
Imports ThinkSoftLib
Imports System.Data.SqlClient
Imports System.Management
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MDI_BackOffice
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these as WithEvents lets any method in the class react to their events through a
    ''' Handles clause, with no AddHandler call needed.
    ''' </summary>
    Friend WithEvents Mnu_Define_KD_Against_Items As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Mnu_Define_Mode_Master_Link_Price As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Driver_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Define_Payment_Method As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Staff_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Extend_Package_Expiry_Date As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Synchronization_Phone_Contact_to_GmailID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Synchronize_Phone_Contact_History As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Sale_Item_Anylysis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Generate_Table_Script As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_ReExportData_To_Cloud_Server As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Online_Integration_With_Aggregator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Update_Our_DNS_Address_In_Local_PC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Update_Cloud_DB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Procedures_Guide_Instruction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_ReSentData_To_CloudDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Mnu_Discount_HappyHour_Configuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Generated_BO_Invoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Assign_Payment_Method As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Other_Option As System.Windows.Forms.ToolStripMenuItem

    Private X_Str As String
    Private X_Error As String
    Private X_Ds As DataSet
    ''' <summary>
    ''' The language the main screen had chosen when the back office opened (1 is English).
    ''' </summary>
    Private XX_LanguageID As Integer
    Private X_Ds_Oth_Lan As DataSet
    ''' <summary>
    ''' These five ADO.NET objects are fields rather than locals, so they outlive any single method
    ''' call. A SqlDataReader keeps its connection busy until it is closed. A SqlTransaction belongs
    ''' to the connection that began it, and any SqlCommand run on that connection while the
    ''' transaction is open must have its Transaction property set to it.
    ''' </summary>
    Private pSQLCnn_Cloud As SqlConnection
    Private pSqlCommand_Cloud As SqlCommand
    Private pSqlDataReader_Cloud As SqlDataReader
    Private lConStrbuilder_Cloud As SqlConnectionStringBuilder
    Private pSQLTransaction_Cloud As SqlTransaction
    ''' <summary>
    ''' An Integer field that starts at 0. Visual Basic checks integer overflow by default, so
    ''' incrementing it past Integer.MaxValue would raise an OverflowException.
    ''' </summary>
    Private m_ChildFormNumber As Integer

End Class
