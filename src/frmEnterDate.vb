''' <summary>
''' Asks for a single date: the label shows Desc, ShowDialog preloads the picker, and Result reads
''' the chosen value after the dialog closes.
''' </summary>
Public Class frmEnterDate

   Public ReadOnly Property Result() As Date
      Get
         Return DateTimePicker1.Value
      End Get
   End Property

   Public Property Desc() As String
      Get
         Return lblDesc.Text
      End Get
      Set(ByVal value As String)
         lblDesc.Text = value
      End Set
   End Property

   Public Shadows Function ShowDialog(ByVal currentDate As Date) As DialogResult
      ' Rebuilding from year, month and day drops the time, so 14:30 preloads as midnight.
      DateTimePicker1.Value = New Date(currentDate.Year, currentDate.Month, currentDate.Day)
      Return MyBase.ShowDialog
   End Function

End Class
