' Stand-in for ComponentOne's C1.Win.C1List.C1Combo (no registry serves it): a WinForms ComboBox
' with the members the program adds to it. The program fills it from a DataTable with
' DisplayMember/ValueMember and picks an entry by Text.
Imports System.Windows.Forms

Namespace C1.Win.C1List

    Public Enum ComboStyleEnum
        DropdownList
    End Enum

    Public Class C1Combo
        Inherits ComboBox

        Private m_ComboStyle As ComboStyleEnum

        ''' <summary>Takes the list off the combo: unbinds it and removes its items.</summary>
        Public Sub ClearItems()
            DataSource = Nothing
            Items.Clear()
        End Sub

        ''' <summary>DropdownList: the user picks from the list and cannot type other text.</summary>
        Public Property ComboStyle() As ComboStyleEnum
            Get
                Return m_ComboStyle
            End Get
            Set(ByVal value As ComboStyleEnum)
                m_ComboStyle = value
                DropDownStyle = ComboBoxStyle.DropDownList
            End Set
        End Property

        ''' <summary>
        ''' The member of the DataSource that holds the list. The program binds a DataTable, which
        ''' is the list itself, so the name it sets here picks nothing further.
        ''' </summary>
        Public Property DataMember() As String
    End Class

End Namespace
