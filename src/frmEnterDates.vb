' Dialog for choosing a start and end date, whose properties all pass through to the ucDates
' control. ShowDialog stores both dates before showing the form, and callers read the dates or
' their string forms afterwards.
Imports System.Windows.Forms

Public Class frmEnterDates
    Public Sub New()

        MyBase.New()

        ' Cet appel est requis par le concepteur Windows Form.
        InitializeComponent()

        ' Placez tout code d'initialisation ajouté après l'appel à InitializeComponent().
    End Sub

   Public Shadows Function ShowDialog() As DialogResult
      ' Without arguments, both dates start at the current date and time.
      Return ShowDialog(Now, Now)
   End Function

   Public Shadows Function ShowDialog(ByVal aStartDate As Date, ByVal aEndDate As Date) As DialogResult
      StartDate = aStartDate
      EndDate = aEndDate
      Return MyBase.ShowDialog
   End Function

   Public Property StartDate() As Date
      Get
         Return ucDates.StartDate
      End Get
      Set(ByVal value As Date)
         ' The value is handed to ucDates as a call argument rather than by assigning a property.
         ucDates.StartDate(value)
      End Set
   End Property

   Public Property EndDate() As Date
      Get
         Return ucDates.EndDate
      End Get
      Set(ByVal value As Date)
         ucDates.EndDate(value)
      End Set
   End Property

   Public ReadOnly Property StartDateStr() As String
      Get
         Return ucDates.StartDateStr
      End Get
   End Property

   Public ReadOnly Property EndDateStr() As String
      Get
         Return ucDates.EndDateStr
      End Get
   End Property

   Public Sub SetDaySelector()
      ucDates.SetDaySelector()
   End Sub

End Class
