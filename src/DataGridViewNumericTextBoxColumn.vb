''' <summary>
''' A text column whose cells take only digits while edited, and one decimal point where
''' AllowDecimal is set. Control keys such as Backspace still work.
''' </summary>
Public Class DataGridViewNumericTextBoxColumn
    Inherits DataGridViewTextBoxColumn

    Public Property AllowDecimal As Boolean

    Public Sub New()
        CellTemplate = New NumericTextBoxCell
    End Sub

    Public Class NumericTextBoxCell
        Inherits DataGridViewTextBoxCell

        ''' <summary>
        ''' The grid's one text editor serves every text column, so the key filter is hooked once
        ''' and passes keys through in other columns.
        ''' </summary>
        Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            RemoveHandler DataGridView.EditingControl.KeyPress, AddressOf FilterKey
            AddHandler DataGridView.EditingControl.KeyPress, AddressOf FilterKey
        End Sub

        Private Shared Sub FilterKey(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            Dim editor As DataGridViewTextBoxEditingControl = sender
            Dim column = TryCast(editor.EditingControlDataGridView.CurrentCell.OwningColumn, DataGridViewNumericTextBoxColumn)
            If column Is Nothing Then Exit Sub
            Dim decimalPoint As Boolean = e.KeyChar = "."c AndAlso column.AllowDecimal AndAlso
                Not editor.Text.Remove(editor.SelectionStart, editor.SelectionLength).Contains(".")
            If Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse decimalPoint) Then e.Handled = True
        End Sub
    End Class

End Class
