' Stand-in for ComponentOne's C1NumericEdit (C1.Win.C1Input, served by no registry here): a text box
' whose Value is a number of its DataType, shown as an integer, a currency or a percentage.
Public Class C1NumericEdit
    Inherits C1TextBox

    Public Property DataType As Type = GetType(Double)
    Public Property AutoOpen As Boolean
    Public ReadOnly Property Calculator As New Calculator

    Protected Overrides Function FormatValue(value As Object) As String
        Select Case FormatType
            Case FormatTypeEnum.Integer
                Return CDbl(value).ToString("N0")
            Case FormatTypeEnum.Currency
                Return CDbl(value).ToString("C")
            Case FormatTypeEnum.Percent
                Return CDbl(value).ToString("P")
            Case Else
                Return CDbl(value).ToString(CustomFormat)
        End Select
    End Function

    ''' <summary>A percentage is typed in hundredths: "5" or "5 %" gives 0.05.</summary>
    Protected Overrides Function ParseText(text As String) As Object
        Dim number As Double
        text = text.Replace(CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol, "").Replace("%", "")
        If Not Double.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, number) Then Return Nothing
        If FormatType = FormatTypeEnum.Percent Then number /= 100
        Return Convert.ChangeType(number, DataType)
    End Function
End Class

''' <summary>The drop-down calculator's look.</summary>
Public Class Calculator
    Public Property BackColor As Color
    Public Property VisualStyle As VisualStyle
    Public Property VisualStyleBaseStyle As VisualStyle
End Class
