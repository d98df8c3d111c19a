' Declares a module whose only region is empty, so it holds no code.
Imports System.Windows.Forms
Imports C1.Win.C1List
Module FrmCombo_Changes
#Region "C1_FG  COmbo"

#End Region
End Module
