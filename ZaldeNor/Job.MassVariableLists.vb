' Restores saved mass-distribution settings into the form by taking an SDL.MassDistributionOptions
' object and selecting, in each combo box, the item whose text equals the matching stored value.
' Every loader uses the same scan: it steps SelectedIndex through the items, stops at the first
' item with equal text, and clears the selection when nothing matches. The record-select and
' completion loaders go further: they fill their text boxes only after their combo finds a match,
' so an unmatched value leaves those boxes as they were. Each loader returns True once its scan
' finishes, whether or not a match was found, and False only when an exception is caught; changes
' made before the exception stay in place.
Imports FenvaRel
Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Chilkat

Partial Public Class Job
    Inherits System.Windows.Forms.Form

#Region "Form Settings"


    ''' <summary>
    ''' Restores the third record-select row. The link combo is matched on its own. The condition
    ''' combo and the filter text box are looked at only when the record field combo finds
    ''' MassObject.RecordSelect3.
    ''' </summary>
    Private Function LoadRecordSelect3(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim x As Integer
        Dim i As Integer
        Try

            ' Each index is selected before its Text is read, so the comparison is against the
            ' item's displayed text. On a match, exiting the loop is all it takes to leave that
            ' item selected.
            For x = 0 To cmbMDLink2.Items.Count - 1
                cmbMDLink2.SelectedIndex = x
                ' Comparing a String with Nothing treats Nothing as an empty string, so items with
                ' empty text are skipped. For the same reason, a Nothing Link2 can never match a
                ' non-empty item.
                If cmbMDLink2.Text <> Nothing Then
                    If cmbMDLink2.Text = MassObject.Link2 Then Exit For
                End If
            Next
            ' When the loop runs to the end without Exit For, x finishes at Items.Count. With
            ' three items and no match, x is 3, so the last item tried is deselected here. An
            ' empty list leaves x at 0, which also equals Count and clears the selection.
            If x >= cmbMDLink2.Items.Count Then cmbMDLink2.SelectedIndex = -1

            ' i is reused for the condition scan below; its value from this loop is read only by
            ' the check right after it.
            For i = 0 To cmbMDRecordSelect3.Items.Count - 1
                cmbMDRecordSelect3.SelectedIndex = i
                If cmbMDRecordSelect3.Text <> Nothing Then
                    If cmbMDRecordSelect3.Text = MassObject.RecordSelect3 Then Exit For
                End If
            Next
            If i >= cmbMDRecordSelect3.Items.Count Then
                cmbMDRecordSelect3.SelectedIndex = -1
            Else

                ' Reached only when RecordSelect3 was found, so a condition is never restored
                ' without its record field.
                For i = 0 To cmbMDCondition3.Items.Count - 1
                    cmbMDCondition3.SelectedIndex = i
                    If cmbMDCondition3.Text <> Nothing Then
                        If cmbMDCondition3.Text = MassObject.Oper3 Then Exit For
                    End If
                Next
                ' If Oper3 is not among the condition items, the condition is cleared but
                ' txtMDFilter3 keeps whatever text it already had, even though the record field
                ' stays selected.
                If i >= cmbMDCondition3.Items.Count Then
                    cmbMDCondition3.SelectedIndex = -1
                Else
                    ' Written only when both the record field and the condition matched; a failure
                    ' at either lookup leaves the filter text unchanged rather than blanking it.
                    txtMDFilter3.Text = MassObject.RecordValue3

                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same flow as LoadRecordSelect3, for the fourth row. It uses cmbMDLink3 with Link3, and
    ''' cmbMDRecordSelect4, cmbMDCondition4 and txtMDFilter4 with RecordSelect4, Oper4 and
    ''' RecordValue4. The link combo's number is one lower than the row number.
    ''' </summary>
    Private Function LoadRecordSelect4(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim x As Integer
        Dim i As Integer
        Try

            For x = 0 To cmbMDLink3.Items.Count - 1
                cmbMDLink3.SelectedIndex = x
                If cmbMDLink3.Text <> Nothing Then
                    If cmbMDLink3.Text = MassObject.Link3 Then Exit For
                End If
            Next
            If x >= cmbMDLink3.Items.Count Then cmbMDLink3.SelectedIndex = -1

            For i = 0 To cmbMDRecordSelect4.Items.Count - 1
                cmbMDRecordSelect4.SelectedIndex = i
                If cmbMDRecordSelect4.Text <> Nothing Then
                    If cmbMDRecordSelect4.Text = MassObject.RecordSelect4 Then Exit For
                End If
            Next
            ' If RecordSelect4 is not found, neither the condition combo nor txtMDFilter4 is
            ' touched, so both keep any selection or text left from earlier.
            If i >= cmbMDRecordSelect4.Items.Count Then
                cmbMDRecordSelect4.SelectedIndex = -1
            Else

                For i = 0 To cmbMDCondition4.Items.Count - 1
                    cmbMDCondition4.SelectedIndex = i
                    If cmbMDCondition4.Text <> Nothing Then
                        If cmbMDCondition4.Text = MassObject.Oper4 Then Exit For
                    End If
                Next
                If i >= cmbMDCondition4.Items.Count Then
                    cmbMDCondition4.SelectedIndex = -1
                Else
                    txtMDFilter4.Text = MassObject.RecordValue4

                End If
            End If
            ' True means only that no exception occurred; callers cannot tell from it whether any
            ' of the three combos found its value.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Selects the item in cmbMDVarLink1 whose text equals MassObject.Variable1, or clears the
    ''' selection when none does. The first equal item wins, so a duplicate later in the list is
    ''' never chosen.
    ''' </summary>
    Private Function LoadVariable1(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDVarLink1.Items.Count - 1
                cmbMDVarLink1.SelectedIndex = i
                If cmbMDVarLink1.Text <> Nothing Then
                    If cmbMDVarLink1.Text = MassObject.Variable1 Then Exit For
                End If
            Next
            ' Example: with items "A", "B", "C" and Variable1 "B", the loop stops at i = 1, which
            ' is below Count 3, so "B" stays selected. With Variable1 "Z", the loop ends at i = 3
            ' and the combo is cleared.
            If i >= cmbMDVarLink1.Items.Count Then cmbMDVarLink1.SelectedIndex = -1

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same scan as LoadVariable1, pairing cmbMDVarLink2 with Variable2; only this one combo is
    ''' affected.
    ''' </summary>
    Private Function LoadVariable2(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDVarLink2.Items.Count - 1
                cmbMDVarLink2.SelectedIndex = i
                If cmbMDVarLink2.Text <> Nothing Then
                    If cmbMDVarLink2.Text = MassObject.Variable2 Then Exit For
                End If
            Next
            If i >= cmbMDVarLink2.Items.Count Then cmbMDVarLink2.SelectedIndex = -1

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDVarLink3 with Variable3. Empty item text is skipped, so an empty Variable3 always
    ''' clears the combo.
    ''' </summary>
    Private Function LoadVariable3(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDVarLink3.Items.Count - 1
                cmbMDVarLink3.SelectedIndex = i
                If cmbMDVarLink3.Text <> Nothing Then
                    If cmbMDVarLink3.Text = MassObject.Variable3 Then Exit For
                End If
            Next
            If i >= cmbMDVarLink3.Items.Count Then cmbMDVarLink3.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDVarLink4 with Variable4, selecting the first item with equal text or clearing the
    ''' selection.
    ''' </summary>
    Private Function LoadVariable4(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDVarLink4.Items.Count - 1
                cmbMDVarLink4.SelectedIndex = i
                If cmbMDVarLink4.Text <> Nothing Then
                    If cmbMDVarLink4.Text = MassObject.Variable4 Then Exit For
                End If
            Next
            If i >= cmbMDVarLink4.Items.Count Then cmbMDVarLink4.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDVarLink5 with Variable5. An empty combo leaves i at 0, which equals Count, so the
    ''' selection is set to -1.
    ''' </summary>
    Private Function LoadVariable5(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDVarLink5.Items.Count - 1
                cmbMDVarLink5.SelectedIndex = i
                If cmbMDVarLink5.Text <> Nothing Then
                    If cmbMDVarLink5.Text = MassObject.Variable5 Then Exit For
                End If
            Next
            If i >= cmbMDVarLink5.Items.Count Then cmbMDVarLink5.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDVarLink6 with Variable6, using the same first-match-or-clear scan.
    ''' </summary>
    Private Function LoadVariable6(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDVarLink6.Items.Count - 1
                cmbMDVarLink6.SelectedIndex = i
                If cmbMDVarLink6.Text <> Nothing Then
                    If cmbMDVarLink6.Text = MassObject.Variable6 Then Exit For
                End If
            Next
            If i >= cmbMDVarLink6.Items.Count Then cmbMDVarLink6.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDVarLink7 with Variable7. Every item is selected in turn until a match is found,
    ''' so on a miss the combo passes through every entry before being cleared.
    ''' </summary>
    Private Function LoadVariable7(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDVarLink7.Items.Count - 1
                cmbMDVarLink7.SelectedIndex = i
                If cmbMDVarLink7.Text <> Nothing Then
                    If cmbMDVarLink7.Text = MassObject.Variable7 Then Exit For
                End If
            Next
            If i >= cmbMDVarLink7.Items.Count Then cmbMDVarLink7.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDVarLink8 with Variable8, using the same first-match-or-clear scan.
    ''' </summary>
    Private Function LoadVariable8(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDVarLink8.Items.Count - 1
                cmbMDVarLink8.SelectedIndex = i
                If cmbMDVarLink8.Text <> Nothing Then
                    If cmbMDVarLink8.Text = MassObject.Variable8 Then Exit For
                End If
            Next
            If i >= cmbMDVarLink8.Items.Count Then cmbMDVarLink8.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDVarLink9 with Variable9, using the same first-match-or-clear scan.
    ''' </summary>
    Private Function LoadVariable9(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDVarLink9.Items.Count - 1
                cmbMDVarLink9.SelectedIndex = i
                If cmbMDVarLink9.Text <> Nothing Then
                    If cmbMDVarLink9.Text = MassObject.Variable9 Then Exit For
                End If
            Next
            If i >= cmbMDVarLink9.Items.Count Then cmbMDVarLink9.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDVarLink10 with Variable10, the last of the ten variable loaders. Like the others,
    ''' it returns True on a miss as well as on a match.
    ''' </summary>
    Private Function LoadVariable10(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDVarLink10.Items.Count - 1
                cmbMDVarLink10.SelectedIndex = i
                If cmbMDVarLink10.Text <> Nothing Then
                    If cmbMDVarLink10.Text = MassObject.Variable10 Then Exit For
                End If
            Next
            If i >= cmbMDVarLink10.Items.Count Then cmbMDVarLink10.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Selects MassObject.CompletionField1 in cmbMDCompletion1. Only when that field is found does
    ''' it copy CompletionValue1 through CompletionValue3 into the three auto-completion text boxes.
    ''' </summary>
    Private Function LoadCompletion1(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDCompletion1.Items.Count - 1
                cmbMDCompletion1.SelectedIndex = i
                If cmbMDCompletion1.Text <> Nothing Then
                    If cmbMDCompletion1.Text = MassObject.CompletionField1 Then Exit For
                End If
            Next
            ' An unmatched field clears the combo but leaves all three text boxes untouched, so
            ' values from an earlier load can remain.
            If i >= cmbMDCompletion1.Items.Count Then
                cmbMDCompletion1.SelectedIndex = -1
            Else
                ' The three values are written together, so after a match all three boxes reflect
                ' this MassObject, including any that are empty or Nothing.
                txtMDAutoCompletion1.Text = MassObject.CompletionValue1
                txtMDAutoCompletion2.Text = MassObject.CompletionValue2
                txtMDAutoCompletion3.Text = MassObject.CompletionValue3
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills the manual variable combo from the same Variable1 property that LoadVariable1 uses, so
    ''' both combo sets are matched against one stored value. The two lists can hold different
    ''' items, so one may match while the other is cleared.
    ''' </summary>
    Private Function LoadManualVariable1(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDmanVarLink1.Items.Count - 1
                cmbMDmanVarLink1.SelectedIndex = i
                If cmbMDmanVarLink1.Text <> Nothing Then
                    If cmbMDmanVarLink1.Text = MassObject.Variable1 Then Exit For
                End If
            Next
            If i >= cmbMDmanVarLink1.Items.Count Then cmbMDmanVarLink1.SelectedIndex = -1

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDmanVarLink2 with Variable2, the same value LoadVariable2 matches in
    ''' cmbMDVarLink2.
    ''' </summary>
    Private Function LoadManualVariable2(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDmanVarLink2.Items.Count - 1
                cmbMDmanVarLink2.SelectedIndex = i
                If cmbMDmanVarLink2.Text <> Nothing Then
                    If cmbMDmanVarLink2.Text = MassObject.Variable2 Then Exit For
                End If
            Next
            If i >= cmbMDmanVarLink2.Items.Count Then cmbMDmanVarLink2.SelectedIndex = -1

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDmanVarLink3 with Variable3, using the first-match-or-clear scan.
    ''' </summary>
    Private Function LoadManualVariable3(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDmanVarLink3.Items.Count - 1
                cmbMDmanVarLink3.SelectedIndex = i
                If cmbMDmanVarLink3.Text <> Nothing Then
                    If cmbMDmanVarLink3.Text = MassObject.Variable3 Then Exit For
                End If
            Next
            If i >= cmbMDmanVarLink3.Items.Count Then cmbMDmanVarLink3.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDmanVarLink4 with Variable4, using the first-match-or-clear scan.
    ''' </summary>
    Private Function LoadManualVariable4(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDmanVarLink4.Items.Count - 1
                cmbMDmanVarLink4.SelectedIndex = i
                If cmbMDmanVarLink4.Text <> Nothing Then
                    If cmbMDmanVarLink4.Text = MassObject.Variable4 Then Exit For
                End If
            Next
            If i >= cmbMDmanVarLink4.Items.Count Then cmbMDmanVarLink4.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDmanVarLink5 with Variable5, using the first-match-or-clear scan.
    ''' </summary>
    Private Function LoadManualVariable5(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDmanVarLink5.Items.Count - 1
                cmbMDmanVarLink5.SelectedIndex = i
                If cmbMDmanVarLink5.Text <> Nothing Then
                    If cmbMDmanVarLink5.Text = MassObject.Variable5 Then Exit For
                End If
            Next
            If i >= cmbMDmanVarLink5.Items.Count Then cmbMDmanVarLink5.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDmanVarLink6 with Variable6, using the first-match-or-clear scan.
    ''' </summary>
    Private Function LoadManualVariable6(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDmanVarLink6.Items.Count - 1
                cmbMDmanVarLink6.SelectedIndex = i
                If cmbMDmanVarLink6.Text <> Nothing Then
                    If cmbMDmanVarLink6.Text = MassObject.Variable6 Then Exit For
                End If
            Next
            If i >= cmbMDmanVarLink6.Items.Count Then cmbMDmanVarLink6.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDmanVarLink7 with Variable7, using the first-match-or-clear scan.
    ''' </summary>
    Private Function LoadManualVariable7(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDmanVarLink7.Items.Count - 1
                cmbMDmanVarLink7.SelectedIndex = i
                If cmbMDmanVarLink7.Text <> Nothing Then
                    If cmbMDmanVarLink7.Text = MassObject.Variable7 Then Exit For
                End If
            Next
            If i >= cmbMDmanVarLink7.Items.Count Then cmbMDmanVarLink7.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDmanVarLink8 with Variable8, using the first-match-or-clear scan.
    ''' </summary>
    Private Function LoadManualVariable8(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDmanVarLink8.Items.Count - 1
                cmbMDmanVarLink8.SelectedIndex = i
                If cmbMDmanVarLink8.Text <> Nothing Then
                    If cmbMDmanVarLink8.Text = MassObject.Variable8 Then Exit For
                End If
            Next
            If i >= cmbMDmanVarLink8.Items.Count Then cmbMDmanVarLink8.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs cmbMDmanVarLink9 with Variable9. The manual loaders stop at Variable9, one fewer than
    ''' the ten LoadVariable loaders, so Variable10 is restored only into cmbMDVarLink10.
    ''' </summary>
    Private Function LoadManualVariable9(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        Dim i As Integer
        Try
            For i = 0 To cmbMDmanVarLink9.Items.Count - 1
                cmbMDmanVarLink9.SelectedIndex = i
                If cmbMDmanVarLink9.Text <> Nothing Then
                    If cmbMDmanVarLink9.Text = MassObject.Variable9 Then Exit For
                End If
            Next
            If i >= cmbMDmanVarLink9.Items.Count Then cmbMDmanVarLink9.SelectedIndex = -1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

End Class
