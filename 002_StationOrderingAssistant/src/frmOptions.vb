''' <summary>
''' Options dialog that edits a sort choice and five road-class speeds held in a shared clsOptions
''' object. Load copies the stored values into the radio buttons and numeric controls. OK validates
''' all five speeds, then writes the sort choice and speeds back and closes. Cancel closes without
''' writing, and Reset changes only the controls. Because the options object is Shared, saved values
''' reappear whenever any instance of the form is opened in the same process.
''' </summary>
Public Class frmOptions
    Inherits System.Windows.Forms.Form
    Private Shared objOption As New clsOptions

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If SortOption matches none of the three cases, no radio button is set here and the
        ' designer's default selection stays.
        Select Case objOption.SortOption
            Case clsOptions.SortOptions.SortByTime
                rbTime.Checked = True
            Case clsOptions.SortOptions.SortByDistance
                rbDistance.Checked = True
            Case clsOptions.SortOptions.SortByStation
                rbStation.Checked = True
        End Select
        ' NumericUpDown.Value throws if a stored speed lies outside the control's Minimum and
        ' Maximum.
        nudInterstate.Value = objOption.InterstateSpeed
        nudLimited.Value = objOption.LimitedHighwaySpeed
        nudOther.Value = objOption.OtherHighwaySpeed
        nudArterial.Value = objOption.ArterialSpeed
        nudStreets.Value = objOption.StreetSpeed

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Validation runs before any write, so one bad field leaves every stored option unchanged
        ' and keeps the form open.
        If Not ValidateSpeeds() Then
            MsgBox("Invalid speed(s) entered.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' If no radio button is checked, SortOption keeps its previous value.
        If rbTime.Checked = True Then
            objOption.SortOption = clsOptions.SortOptions.SortByTime
        ElseIf rbDistance.Checked = True Then
            objOption.SortOption = clsOptions.SortOptions.SortByDistance
        ElseIf rbStation.Checked = True Then
            objOption.SortOption = clsOptions.SortOptions.SortByStation
        End If

        With objOption
            ' CShort rounds a Decimal to the nearest whole number, with ties going to even, so
            ' 64.5 would be stored as 64 if the control allowed decimals.
            .InterstateSpeed = CShort(nudInterstate.Value)
            .LimitedHighwaySpeed = CShort(nudLimited.Value)
            .OtherHighwaySpeed = CShort(nudOther.Value)
            .ArterialSpeed = CShort(nudArterial.Value)
            .StreetSpeed = CShort(nudStreets.Value)
        End With

        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the controls change here; the defaults are saved only if OK is pressed afterwards.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        nudInterstate.Value = 65
        nudLimited.Value = 60
        nudOther.Value = 50
        nudArterial.Value = 35
        nudStreets.Value = 31
    End Sub

    ''' <summary>
    ''' Every field is checked instead of stopping at the first failure, so all bad controls get an
    ''' error icon in one pass, and valid ones have any old icon cleared with an empty message.
    ''' </summary>
    Private Function ValidateSpeeds() As Boolean
        Dim blnResult As Boolean = True
        'Error provider
        'Interstate
        If nudInterstate.Value < 5 Or nudInterstate.Value > 99 Then
            ErrorProvider.SetError(nudInterstate, "Invalid value entered. Value must be between 5 and 99.")
            blnResult = False
        Else
            ErrorProvider.SetError(nudInterstate, "")
        End If

        'Limited
        If nudLimited.Value < 5 Or nudLimited.Value > 99 Then
            ErrorProvider.SetError(nudLimited, "Invalid value entered. Value must be between 5 and 99.")
            blnResult = False
        Else
            ErrorProvider.SetError(nudLimited, "")
        End If

        'Other
        If nudOther.Value < 5 Or nudOther.Value > 99 Then
            ErrorProvider.SetError(nudOther, "Invalid value entered. Value must be between 5 and 99.")
            blnResult = False
        Else
            ErrorProvider.SetError(nudOther, "")
        End If

        'Arterial
        If nudArterial.Value < 5 Or nudArterial.Value > 99 Then
            ErrorProvider.SetError(nudArterial, "Invalid value entered. Value must be between 5 and 99.")
            blnResult = False
        Else
            ErrorProvider.SetError(nudArterial, "")
        End If

        'Streets
        If nudStreets.Value < 5 Or nudStreets.Value > 99 Then
            ErrorProvider.SetError(nudStreets, "Invalid value entered. Value must be between 5 and 99.")
            blnResult = False
        Else
            ErrorProvider.SetError(nudStreets, "")
        End If

        ' True only when all five speeds are between 5 and 99 inclusive; for example, interstate
        ' 120 with streets 3 flags both and returns False.
        Return blnResult
    End Function

End Class
