''' <summary>
''' One FI_Location_Department_Inventory_Handle row as it comes in JSON: the restaurant location,
''' food department and item, and the inventory location (Ixbevo_Loc_code) that handles them.
''' </summary>
Public Class FI_Location_Department_Inventory_Handle_model
    Public Property Rest_Loc_code As String
    Public Property Food_Dept_Code As Integer
    Public Property itemid As Integer
    Public Property Ixbevo_Loc_code As String
End Class
