''' <summary>
''' A dialog that builds a .NET format code, either a number pattern such as "#0.##0" or a date/time
''' pattern such as "yyyy/MM/dd HH:mm:ss", and hands it back to the caller. LoadFormObj must run
''' first: it records the data type, shows the matching group box, moves the label and buttons and
''' resizes the form. Every later change to the up-down box, the check boxes or the lists calls
''' mklblDateTimeFormat. That method rebuilds lblFormatCode from the current choices, using
''' mDataType to pick the branch. OK copies that label into mDateTimeString and sets mIsOK, which
''' the caller reads after the dialog ends.
''' </summary>
Public Class frmSelectFormat

    ''' <summary>
    ''' Holds the chosen format code for numbers as well as dates; it is emptied on each LoadFormObj
    ''' and filled only by OK.
    ''' </summary>
    Public mDateTimeString As String
    ''' <summary>
    ''' True only after OK; Cancel sets it back to False.
    ''' </summary>
    Public mIsOK As Boolean

    ''' <summary>
    ''' Set by LoadFormObj and read by mklblDateTimeFormat to choose between the "Numeric" and
    ''' "DateTime" branches.
    ''' </summary>
    Private mDataType As String
    ''' <summary>
    ''' Help topic id passed to ShowHtmlHelp by both help handlers.
    ''' </summary>
    Private mHelpID As Object = "26"

    Public Sub LoadFormObj(ByVal tmpDataType As String, ByVal tmpDefaultValue As Object)

        Dim tmpDecimalCount As Integer
        Dim tmpPosition As Integer
        Dim tmpPoint As New Point
        mDateTimeString = Space(0)
        ' Stored before the Select because setting NumericUpDown.Value or the check boxes below
        ' raises handlers that rebuild the label from mDataType.
        mDataType = tmpDataType


        Select Case tmpDataType
            Case "Numeric"
                NumericUpDown.Value = 2
                ' Decimal places are counted after the first "."; for example "12.345" gives InStr
                ' 3 and length 6, so 3. An empty default leaves the count at 0.
                If Len(tmpDefaultValue.ToString) > 0 Then
                    tmpPosition = InStr(CStr(tmpDefaultValue), ".")
                    If tmpPosition > 0 Then
                        tmpDecimalCount = Len(tmpDefaultValue.ToString) - tmpPosition
                    Else
                        tmpDecimalCount = 0
                    End If
                End If
                NumericUpDown.Value = tmpDecimalCount
                gbxNumeric.Visible = True
                gbxDateTime.Visible = False
                ' Each branch moves the label and buttons to fixed heights and sets the form
                ' height so the hidden group box leaves no gap. Any other data type string leaves
                ' the layout as it is.
                tmpPoint.X = lblFormat.Location.X
                tmpPoint.Y = 126
                lblFormat.Location = tmpPoint
                tmpPoint.X = lblFormatCode.Location.X
                tmpPoint.Y = 126
                lblFormatCode.Location = tmpPoint
                tmpPoint.X = btnOK.Location.X
                tmpPoint.Y = 164
                btnOK.Location = tmpPoint
                tmpPoint.X = btnCancel.Location.X
                tmpPoint.Y = 164
                btnCancel.Location = tmpPoint
                Me.Height = 248
            Case "DateTime"
                mklstviewDateTime()
                gbxNumeric.Visible = False
                gbxDateTime.Visible = True
                tmpPoint.X = lblFormat.Location.X
                tmpPoint.Y = 221
                lblFormat.Location = tmpPoint
                tmpPoint.X = lblFormatCode.Location.X
                tmpPoint.Y = 221
                lblFormatCode.Location = tmpPoint
                tmpPoint.X = btnOK.Location.X
                tmpPoint.Y = 257
                btnOK.Location = tmpPoint
                tmpPoint.X = btnCancel.Location.X
                tmpPoint.Y = 257
                btnCancel.Location = tmpPoint
                Me.Height = 340
        End Select
    End Sub

    Public Sub mklstviewDateTime()
        Dim mtmpListItem As New ListViewItem
        Dim tmpNow As Date = Now
        Dim I As Integer = 0
        Dim aDateFormat() As String = Nothing
        Dim aTimeFormat() As String = Nothing
        GenaDateFormatString(aDateFormat)
        GenaTimeFormatString(aTimeFormat)

        With lstviewDate
            .Items.Clear()
            For I = LBound(aDateFormat) To UBound(aDateFormat)
                mtmpListItem = New ListViewItem
                ' Each item shows the current time rendered with its pattern, while Tag keeps the
                ' raw pattern that mklblDateTimeFormat copies into the format code.
                mtmpListItem.Text = Format(tmpNow, aDateFormat(I))
                mtmpListItem.Tag = aDateFormat(I)
                .Items.Add(mtmpListItem)
            Next
            If .Items.Count > 0 Then
                .Items.Item(0).Selected = True
            End If
        End With

        With lstviewTime
            .Items.Clear()
            For I = LBound(aTimeFormat) To UBound(aTimeFormat)
                mtmpListItem = New ListViewItem
                mtmpListItem.Text = Format(tmpNow, aTimeFormat(I))
                mtmpListItem.Tag = aTimeFormat(I)
                .Items.Add(mtmpListItem)
            Next
            If .Items.Count >= 4 Then
                ' Preselects the fifth time pattern, "HH:mm:ss", from the six built by
                ' GenaTimeFormatString.
                .Items.Item(4).Selected = True
            End If
        End With
        ' Setting these may raise the CheckedChanged handlers. The format code is also built
        ' directly below, since no event fires when a box is already checked. So list items and
        ' mDataType must already be in place.
        chkDate.Checked = True
        chkTime.Checked = True
        mklblDateTimeFormat()

    End Sub
    ''' <summary>
    ''' Replaces the caller's array through ByRef with a new three-element array. In these patterns
    ''' "/" is the culture's date separator, not a literal slash.
    ''' </summary>
    Public Sub GenaDateFormatString(ByRef tmpaFormatString() As String)

        tmpaFormatString = Nothing
        ReDim tmpaFormatString(2)
        tmpaFormatString(0) = "yyyy/MM/dd"
        tmpaFormatString(1) = "MM/dd/yyyy"
        tmpaFormatString(2) = "dd/MM/yyyy"

    End Sub
    ''' <summary>
    ''' "HH" is the 24-hour clock, "hh" is the 12-hour clock and "tt" is the AM/PM designator.
    ''' </summary>
    Public Sub GenaTimeFormatString(ByRef tmpaFormatString() As String)

        tmpaFormatString = Nothing
        ReDim tmpaFormatString(5)
        tmpaFormatString(0) = "HH"
        tmpaFormatString(1) = "hh tt"
        tmpaFormatString(2) = "HH:mm"
        tmpaFormatString(3) = "hh:mm tt"
        tmpaFormatString(4) = "HH:mm:ss"
        tmpaFormatString(5) = "hh:mm:ss tt"

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mIsOK = False
        ' Setting DialogResult on a modal form closes it and returns Cancel to the caller.
        Me.DialogResult = DialogResult.Cancel
    End Sub
    Public Sub mklblDateTimeFormat()
        Dim mtmpListItem As New ListViewItem
        Dim tmpFormatTimeDay As String = Space(0)
        Dim DecimalCount As Integer = 0
        Dim tmpDefault As String = Space(0)
        Select Case mDataType
            Case "Numeric"
                tmpDefault = "1234"
                DecimalCount = CInt(NumericUpDown.Value)
                ' Builds a pattern with one required digit before the point and one required digit
                ' at the end, plus an example value. For 3 decimals the loop adds "#2" and "#1",
                ' giving the pattern "#0.##0" and the example "1234.210". For 1 decimal it gives
                ' "#0.0", and for 0 it gives "#0".
                If DecimalCount > 0 Then
                    If DecimalCount = 1 Then
                        tmpFormatTimeDay = "#0.0"
                        tmpDefault += ".0"
                    Else
                        tmpFormatTimeDay = "#0."
                        tmpDefault += "."
                        For I As Integer = 1 To DecimalCount - 1
                            tmpFormatTimeDay += "#"
                            ' Str puts a leading space before a positive number, so Trim removes
                            ' it before the digit is appended.
                            tmpDefault += Trim(Str(DecimalCount - I))
                        Next
                        tmpFormatTimeDay += "0"
                        tmpDefault += "0"
                    End If
                Else
                    tmpFormatTimeDay = "#0"
                End If
                lblExample.Text = tmpDefault
            Case "DateTime"
                ' The date pattern comes first. If the time box is also checked, the time pattern
                ' is added after a single space, for example "yyyy/MM/dd HH:mm:ss". With neither
                ' box checked the code ends up empty.
                If chkDate.Checked AndAlso lstviewDate.SelectedItems Is Nothing = False Then
                    If lstviewDate.SelectedItems.Count > 0 Then
                        tmpFormatTimeDay = CStr(lstviewDate.SelectedItems(0).Tag)
                    Else
                        ' Scans the items directly for one marked Selected, taking the first
                        ' found.
                        For Each mtmpListItem In lstviewDate.Items
                            If mtmpListItem.Selected Then
                                tmpFormatTimeDay = CStr(mtmpListItem.Tag)
                                Exit For
                            End If
                        Next
                    End If
                End If
                If chkTime.Checked AndAlso lstviewTime.SelectedItems Is Nothing = False Then
                    If lstviewTime.SelectedItems.Count > 0 Then
                        If Len(tmpFormatTimeDay) > 0 Then
                            tmpFormatTimeDay = CStr(tmpFormatTimeDay & " " & lstviewTime.SelectedItems(0).Tag)
                        Else
                            tmpFormatTimeDay = CStr(lstviewTime.SelectedItems(0).Tag)
                        End If
                    Else
                        For Each mtmpListItem In lstviewTime.Items
                            If mtmpListItem.Selected Then
                                If Len(tmpFormatTimeDay) > 0 Then
                                    tmpFormatTimeDay = CStr(tmpFormatTimeDay & " " & mtmpListItem.Tag)
                                Else
                                    tmpFormatTimeDay = CStr(mtmpListItem.Tag)
                                End If
                                Exit For
                            End If
                        Next
                    End If
                End If
        End Select
        ' Also runs for the DateTime branch, which leaves lblExample unchanged, and for any other
        ' type, which clears the label.
        lblFormatCode.Text = tmpFormatTimeDay
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The dialog ends through DialogResult, not closed, so the caller can still read mDateTimeString and mIsOK.
        mDateTimeString = lblFormatCode.Text
        mIsOK = True
        Me.DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' Handles both CheckStateChanged and CheckedChanged, so one toggle runs the body twice. That
    ''' is harmless because the label is rebuilt from scratch each time.
    ''' </summary>
    Private Sub chkDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDate.CheckStateChanged, chkDate.CheckedChanged
        Dim mtmpListItem As New ListViewItem
        ' The list can only be used while its check box is ticked, matching the rule that an
        ' unchecked part is left out of the code.
        lstviewDate.Enabled = chkDate.Checked
        mklblDateTimeFormat()
    End Sub

    Private Sub chkTime_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTime.CheckedChanged, chkTime.CheckStateChanged
        Dim mtmpListItem As New ListViewItem
        lstviewTime.Enabled = chkTime.Checked
        mklblDateTimeFormat()
    End Sub

    ''' <summary>
    ''' Rebuilds the code after a mouse click has changed the selected date pattern.
    ''' </summary>
    Private Sub lstviewDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstviewDate.Click

        mklblDateTimeFormat()

    End Sub

    Private Sub lstviewTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstviewTime.Click
        mklblDateTimeFormat()
    End Sub

    Private Sub NumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown.ValueChanged
        mklblDateTimeFormat()
    End Sub
    Private Sub frmSelectFormat_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
        ' Cancelling stops the form from switching to the context-help pointer after the help page
        ' is shown.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' F1 opens the same help topic as the title-bar help button.
    ''' </summary>
    Private Sub frmSelectFormat_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
    End Sub

End Class
