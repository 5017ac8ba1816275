' Runs a dialog for entering a numeric interval, with a start value in tbDe and an end value in
' tbA, exposed as De and A. Callers set the number format and optional bounds through SetFormat
' before showing the form. Both fields then share the same data type, format and bound check.
' Enter moves focus from the start field to the end field. In the end field, Enter validates the
' same way btOK does, through ValidateForm. The dialog closes with OK only when both values are
' present and start is not greater than end.
Imports C1.Win.C1Input

Public Class frmEnterInterval

    ''' <summary>
    ''' Reads and writes tbDe.Value directly, so an empty field comes back as DBNull.Value, which
    ''' ValidateForm tests for.
    ''' </summary>
    Public Property De() As Object
        Get
            Return tbDe.Value
        End Get
        Set(ByVal value As Object)
            tbDe.Value = value
        End Set
    End Property

    Public Property A() As Object
        Get
            Return tbA.Value
        End Get
        Set(ByVal value As Object)
            tbA.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Passing Nothing for both bounds skips the interval block in SetControlFormat, so only the
    ''' data type and format change.
    ''' </summary>
    Public Sub SetFormat(ByVal numberType As FormatTypeEnum)
        SetFormat(numberType, Nothing, Nothing)
    End Sub

    Public Sub SetFormat(ByVal numberType As FormatTypeEnum, ByVal min As Object, ByVal max As Object)
        SetControlFormat(tbDe, numberType, min, max)
        SetControlFormat(tbA, numberType, min, max)
    End Sub

    ''' <summary>
    ''' Only Currency and Integer change DataType; Percent and other formats keep the control's
    ''' current data type. Each call with bounds adds one more interval to PostValidation.Intervals,
    ''' so repeated calls accumulate intervals.
    ''' </summary>
    Private Shared Sub SetControlFormat(ByVal ctrl As C1NumericEdit, ByVal numberType As FormatTypeEnum, _
                                ByVal min As Object, ByVal max As Object)
        Select Case numberType
            Case FormatTypeEnum.Currency
                ctrl.DataType = GetType(Double)
            Case FormatTypeEnum.Integer
                ctrl.DataType = GetType(Integer)
        End Select

        ctrl.FormatType = numberType

        If min IsNot Nothing Or max IsNot Nothing Then
            Dim interval As New ValueInterval(min, max, min IsNot Nothing, max IsNot Nothing)
            ctrl.PostValidation.Intervals.Add(interval)

            ' Percent bounds are multiplied by 100 for display only, so min 0 and max 1 show as 0
            ' and 100 in the message.
            If numberType = FormatTypeEnum.Percent Then
                ctrl.PostValidation.ErrorMessage = String.Format(My.Resources.TxtErreurDeSaisieLaValeurDoitEtreCompriseEntre0Et1, CDbl(min) * 100, CDbl(max) * 100)
            Else
                ctrl.PostValidation.ErrorMessage = String.Format(My.Resources.TxtErreurDeSaisieLaValeurDoitEtreCompriseEntre0Et1, CDbl(min), CDbl(max))
            End If

        End If
    End Sub

    Private Sub ValidateForm()
        If tbDe.Value Is System.DBNull.Value OrElse tbA.Value Is System.DBNull.Value Then
            SyvozaMessage.Show(My.Resources.TxtLaSaisieDesValeursEstObligatoire, My.Resources.TxtErreurDeSaisie, SyvozaMessageBoxButtons.OK, MessageBoxIcon.Error)
            ' None keeps the dialog open; btOK carries no DialogResult of its own.
            Me.DialogResult = Windows.Forms.DialogResult.None
        ElseIf CDbl(tbDe.Value) > CDbl(tbA.Value) Then
            SyvozaMessage.Show(My.Resources.TxtLaValeurDeDepartDoitEtreInferieureOuEgaleALaValeurDeFin, My.Resources.TxtErreurDeSaisie, SyvozaMessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = Windows.Forms.DialogResult.None
        Else
            ' Closes the dialog, from btOK as from the Enter path.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub frmEnterInterval_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then
            If Me.ActiveControl Is tbDe Then
                Me.ActiveControl = tbA
                e.Handled = True
            ElseIf Me.ActiveControl Is tbA Then
                ' ValidateText commits the typed text into Value first, so ValidateForm checks the
                ' edited number rather than the previous one.
                tbA.ValidateText()
                ValidateForm()
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        ValidateForm()
    End Sub
End Class
