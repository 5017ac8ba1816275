' Stand-in for ComponentOne's C1DateEdit (C1.Win.C1Input, served by no registry here): a text box
' whose Value is a Date, shown in its CustomFormat (the short date when there is none).
Public Class C1DateEdit
    Inherits C1TextBox

    Public ReadOnly Property Calendar As New DropDownCalendar

    Protected Overrides Function FormatValue(value As Object) As String
        If String.IsNullOrEmpty(CustomFormat) Then Return CDate(value).ToShortDateString
        Return CDate(value).ToString(CustomFormat)
    End Function

    Protected Overrides Function ParseText(text As String) As Object
        Dim d As Date
        If Not String.IsNullOrEmpty(CustomFormat) AndAlso Date.TryParseExact(text, CustomFormat, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
        If Date.TryParse(text, d) Then Return d
        Return Nothing
    End Function
End Class

''' <summary>The drop-down calendar's settings.</summary>
Public Class DropDownCalendar
    Public Property ImeMode As ImeMode
    Public Property ShowClearButton As Boolean
    Public Property ShowToday As Boolean
End Class
