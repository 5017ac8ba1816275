Imports System.ComponentModel
Imports C1.Win.C1Input

''' <summary>
''' Contrôle générique de sélection d'une période, avec deux contrôles DateEdit
''' </summary>
''' <remarks></remarks>
Public Class ucDateRangeBase
    ''' <summary>Fired as the control is leaving</summary>
    ''' <remarks></remarks>
    Public Event QuittingControl As EventHandler(Of EventArgs)

    ''' <summary>Fired when the value changed on one of the two textboxes</summary>
    ''' <remarks></remarks>
    Public Event ValueChanged As EventHandler(Of EventArgs)

    Private initializing As Boolean

    ''' <summary>
    ''' Create a new instance
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Initialize the dates
    ''' </summary>
    ''' <param name="du">The start date</param>
    ''' <param name="au">The end date</param>
    ''' <remarks></remarks>
    Public Sub InitValues(ByVal du As Date, ByVal au As Date)
        ' Set before both assignments so neither ValueChanged handler raises the event or runs
        ' CheckInterval. The error icon keeps its previous state.
        initializing = True
        Me.dtpDu.Value = du
        Me.dtpAu.Value = au
        initializing = False
    End Sub

    ''' <summary>
    ''' Set the tooltip
    ''' </summary>
    ''' <param name="ttText">The text for the tooltip</param>
    ''' <remarks></remarks>
    Protected Sub SetToolTip(ByVal ttText As String)
        tt.SetToolTip(Me, ttText)
        tt.SetToolTip(dtpAu, ttText)
        tt.SetToolTip(dtpDu, ttText)
        tt.SetToolTip(lblAu, ttText)
        tt.SetToolTip(lblDu, ttText)
    End Sub

    ''' <summary>
    ''' Returns the start date as a string
    ''' </summary>
    ''' <returns>Start date as a string (short date format)</returns>
    ''' <remarks></remarks>
    Public Function StartDateStr() As String
        ' No guard here, unlike CheckInterval: a value that cannot convert to Date throws.
        Return CType(dtpDu.Value, Date).ToShortDateString
    End Function

    ''' <summary>
    ''' Returns the end date as a string
    ''' </summary>
    ''' <returns>End date as a string (short date format)</returns>
    ''' <remarks></remarks>
    Public Function EndDateStr() As String
        Return EndDateStr(False)
    End Function
    ''' <summary>
    ''' Returns the end date as a string
    ''' </summary>
    ''' <param name="includeTime">Whether the time of day must be included</param>
    ''' <returns>End date as a string (short date format)</returns>
    ''' <remarks></remarks>
    Public Function EndDateStr(ByVal includeTime As Boolean) As String
        'End Date
        If includeTime Then
            ' The next day at midnight becomes the upper bound, so rows timed during the end day
            ' still match. With an end of 31/03, the bound is 01/04, which covers 31/03 14:30.
            ' Without it, '31/03' means 00:00 and only midnight rows of that day pass.
            Dim d As Date = CDate(dtpAu.Value).AddDays(1)
            Return d.ToShortDateString
        Else
            Dim d As Date = CDate(dtpAu.Value)
            Return d.ToShortDateString
        End If
    End Function

    ''' <summary>
    ''' Start date
    ''' </summary>
    ''' <returns>Start date</returns>
    ''' <remarks></remarks>
    Public Function StartDate() As Date
        ' Drops any time part, so the result is always midnight.
        Return CType(dtpDu.Value, Date).Date
    End Function
    ''' <summary>
    ''' Start date
    ''' </summary>
    ''' <param name="Value">Start date</param>
    ''' <remarks></remarks>
    Public Sub StartDate(ByVal Value As Date)
        ' Unlike InitValues, this raises ValueChanged and re-checks the interval.
        Me.dtpDu.Value = Value
    End Sub

    ''' <summary>
    ''' End date
    ''' </summary>
    ''' <returns>End date</returns>
    ''' <remarks></remarks>
    Public Function EndDate() As Date
        Return CType(dtpAu.Value, Date).Date
    End Function
    ''' <summary>
    ''' Set the end date
    ''' </summary>
    ''' <param name="Value">End date</param>
    ''' <remarks></remarks>
    Public Sub EndDate(ByVal Value As Date)
        Me.dtpAu.Value = Value
    End Sub

    ''' <summary>
    ''' Returns the search interval SQL condition
    ''' </summary>
    ''' <param name="colLbl">Name of the SQL column that must be in the interval</param>
    ''' <returns>SQL condition to find the data in the interval</returns>
    ''' <remarks></remarks>
    Public Function SearchInterval(ByVal colLbl As String) As String
        Return SearchInterval(colLbl, False)
    End Function
    ''' <summary>
    ''' Returns the search interval SQL condition
    ''' </summary>
    ''' <param name="colLbl">Name of the SQL column that must be in the interval</param>
    ''' <param name="includeTime">Whether to include the time in the last date of the period</param>
    ''' <returns>SQL condition to find the data in the interval</returns>
    ''' <remarks></remarks>
    Public Function SearchInterval(ByVal colLbl As String, ByVal includeTime As Boolean) As String
        ' Both bounds are inclusive and colLbl is inserted as given. Style 103 reads dd/mm/yyyy,
        ' while the text comes from ToShortDateString in the current culture, so that culture must
        ' produce day, month, year in that order.
        Return String.Format("{0} >= CONVERT(DATETIME, '{1}', 103) AND {0} <= CONVERT(DATETIME, '{2}', 103)", colLbl, Me.StartDateStr, EndDateStr(includeTime))
    End Function

    ''' <summary>
    ''' Number of weeks defined in the interval
    ''' </summary>
    ''' <returns>Number of weeks</returns>
    ''' <remarks>The result is rounded to the nearest week</remarks>
    Public Function NbrSem() As Integer
        ' Days / 7 is a floating division and CInt rounds to the nearest whole number. It counts
        ' days between the two dates, not inclusive days: 364 days gives 52.0, so 52; 10 days
        ' gives 1.43, so 1; 11 days gives 1.57, so 2. A reversed range gives a negative count.
        Return CInt(((EndDate() - StartDate()).Days) / 7)
    End Function

    ''' <summary>
    ''' Process the keys typed by ther user
    ''' </summary>
    ''' <param name="code">The key pressed by the user</param>
    ''' <returns>True if the key has been processed</returns>
    ''' <remarks></remarks>
    Public Overridable Function ProcessKey(ByVal code As Char) As Boolean
        ' Callers pass the letter already lowercased. Returning False lets the key reach the date
        ' field, so an override should return False for letters it does not use.
        Select Case code
            Case "a"c
                ' Start is set before end, and each assignment raises ValueChanged when the value
                ' changes, so a shortcut can raise it twice. The check after the second assignment
                ' sees the final pair.
                Me.dtpDu.Value = New Date(Today.Year, 1, 1)
                Me.dtpAu.Value = New Date(Today.Year, 12, 31)
                Return True
            Case "m"c
                Me.dtpDu.Value = cTools.FirstDayOfMonth(Today)
                Me.dtpAu.Value = cTools.LastDayOfMonth(Today)
                Return True
            Case "s"c
                'Set the start date
                Dim j As Integer = Today.DayOfWeek
                ' DayOfWeek counts Sunday as 0, so on a Wednesday (j = 3) the start is the Sunday
                ' before and the end is the Saturday after. The range spans seven calendar days.
                Me.dtpDu.Value = Today.AddDays(-j)
                Me.dtpAu.Value = Today.AddDays(6 - j)

                Return True
            Case "j"c
                Me.dtpDu.Value = Today
                Me.dtpAu.Value = Today
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Set the month selector parameters
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetMonthSelector()
        ChangeDateFormat("MMM yyyy")

        lblDu.Text = My.Resources.TxtDe
        lblAu.Text = My.Resources.TxtFinDePeriode

        Me.dtpDu.Value = New Date(Now.Year, Now.Month, 1)
        Me.dtpAu.Value = New Date(Now.Year, Now.Month, 1)
    End Sub

    ''' <summary>
    ''' Set the day selector parameters
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetDaySelector()
        ChangeDateFormat(My.Resources.TxtFormatddMMM)

        Me.dtpDu.Value = New Date(Now.Year, Now.Month, Now.Day)
        Me.dtpAu.Value = New Date(Now.Year, Now.Month, Now.Day)
    End Sub

    ''' <summary>
    ''' Changes only the display. The stored value keeps any time part.
    ''' </summary>
    Private Sub ChangeDateFormat(ByVal format As String)
        dtpDu.FormatType = FormatTypeEnum.CustomFormat
        dtpDu.CustomFormat = format

        dtpAu.FormatType = FormatTypeEnum.CustomFormat
        dtpAu.CustomFormat = format
    End Sub

    ''' <summary>
    ''' Texte de l'en-tête
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <Category("Syvoza")> _
    <Description("Texte affiché en en-tête de la période.")> _
    Public Overridable Property TitleText() As String
        Get
            Return Me.lblPeriode.Text
        End Get
        Set(ByVal value As String)
            Me.lblPeriode.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Bold for the title label
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <Category("Syvoza")> _
    <Description("Texte gras en en-tête de la période.")> _
    Public Overridable Property TitleBold() As Boolean
        Get
            Return Me.lblPeriode.Font.Bold
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' The new style replaces the whole style, so this also clears italic or underline.
                Me.lblPeriode.Font = New Font(lblPeriode.Font, FontStyle.Bold)
            Else
                Me.lblPeriode.Font = New Font(lblPeriode.Font, FontStyle.Regular)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Whether the control is read only or not
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <Category("Syvoza")> _
    <Description("Contrôle en lecture seule.")> _
    Public Overridable Property IsReadOnly() As Boolean
        Get
            ' The setter keeps both fields equal, so reading the start field alone is enough.
            Return Me.dtpDu.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            Me.dtpDu.ReadOnly = value
            Me.dtpAu.ReadOnly = value
        End Set
    End Property

    ''' <summary>
    ''' Check if the end date is before the start date, and a warning if it's the case
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckInterval()
        Try
            ' Compares full date and time, so the same day with a later start time still triggers
            ' the warning. An empty string removes the error icon.
            If CType(dtpDu.Value, Date).CompareTo(CType(dtpAu.Value, Date)) > 0 Then
                err.SetError(Me.dtpAu, My.Resources.TxtLaDateDeFinEstAnterieureALaDateDeDebut)
            Else
                err.SetError(Me.dtpAu, "")
            End If
        Catch ex As Exception
            'Ignore invalid dates
        End Try
    End Sub

    Private Sub dtpDu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpDu.KeyPress
        ' Setting Handled keeps the shortcut letter out of the field. Lowercasing makes Shift and
        ' Caps Lock act the same.
        If Char.IsLetter(e.KeyChar) Then
            If Me.ProcessKey(Char.ToLower(e.KeyChar)) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub dtpAu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpAu.KeyPress
        If Char.IsLetter(e.KeyChar) Then
            If Me.ProcessKey(Char.ToLower(e.KeyChar)) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub ucDateRange_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Leave
        RaiseEvent QuittingControl(sender, e)
    End Sub

    ''' <summary>
    ''' ValueChanged is raised before the check, so its handlers still see the error state from the
    ''' previous value.
    ''' </summary>
    Private Sub dtpDu_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpDu.ValueChanged
        If Not initializing Then
            RaiseEvent ValueChanged(sender, e)
            CheckInterval()
        End If
    End Sub
    Private Sub dtpAu_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpAu.ValueChanged
        If Not initializing Then
            RaiseEvent ValueChanged(sender, e)
            CheckInterval()
        End If
    End Sub
End Class
