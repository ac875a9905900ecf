Imports System.Windows.Forms
Public Class NoNullBoolColumn
    Inherits DataGridBoolColumn


    Dim _tag As String
    Public Property Tag() As String
        Get
            Return _tag
        End Get
        Set(ByVal value As String)
            _tag = value
        End Set
    End Property

    Protected Overrides Function GetColumnValueAtRow(ByVal lm As System.Windows.Forms.CurrencyManager, ByVal row As Integer) As Object

        ' If Data table has a null value in the column...
        If Convert.DBNull.Equals(MyBase.GetColumnValueAtRow(lm, row)) Then

            ' Default to false value
            Return False

        Else ' Return existing value
            Return MyBase.GetColumnValueAtRow(lm, row)

        End If

    End Function

    Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal [readOnly] As Boolean)

        ' A read-only column or grid keeps its value
        If [readOnly] OrElse Me.ReadOnly Then Exit Sub

        ' If current value is the false value then set to true
        If FalseValue.Equals(GetColumnValueAtRow(source, rowNum)) Then
            SetColumnValueAtRow(source, rowNum, TrueValue)

            ' Otherwise, set the value to false
        Else
            SetColumnValueAtRow(source, rowNum, FalseValue)

        End If



    End Sub

End Class
