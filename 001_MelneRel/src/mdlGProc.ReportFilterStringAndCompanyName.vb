' Adjusts Crystal Reports layouts and turns record selection formulas into readable text, through
' two independent procedures. gp_HandleLongCompanyName walks a report's sections and opens each
' subreport whose name contains COMPANY. It sizes that subreport's company-name field to the
' measured width of gs_CoName, then narrows or pushes down the main-section objects beside it.
' fp_MakeFilterString normalizes a selection formula through a fixed sequence of string rewrites
' and splits it into parenthesized conditions. It pulls table, field and from/to values out of
' each condition and joins one label line per condition with "^". Both procedures measure text
' with a Graphics object created from the viewer control on frmRptView.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Module mdlGProc
#Region "procedures"
    ''' <summary>
    ''' rpt is changed in place through its ReportDefinition objects and nothing is returned. Only
    ''' field objects bound to CONAME inside a matching subreport are resized, and only sibling
    ''' objects in the same main section as that subreport are moved.
    ''' </summary>
    Friend Sub gp_HandleLongCompanyName(ByRef rpt As ReportDocument)
        Dim r_Sec As Section
        Dim r_Obj As ReportObject
        Dim fldr_obj As FieldObject
        Dim txt_obj As TextObject
        Dim subrpt_obj As SubreportObject
        Dim rpt_subrpt As New ReportDocument
        Dim lng_i As Integer
        Dim lng_j As Integer
        Dim lng_k As Integer
        ' lng_width holds the new width of the company-name field and becomes the left edge for
        ' the drop-shadow objects placed beside the subreport.
        Dim lng_width As Integer = 0
        Dim n_t As Integer
        Dim n_r As Integer
        Dim new_font As Font

        ' Indexed loops are used because the repositioning step needs the current main section n_t
        ' to reach the subreport's siblings.
        For n_t = 0 To rpt.ReportDefinition.Sections.Count - 1
            For n_r = 0 To rpt.ReportDefinition.Sections(n_t).ReportObjects.Count - 1
                With rpt.ReportDefinition.Sections(n_t)

                    If .ReportObjects(n_r).Kind = ReportObjectKind.SubreportObject Then
                        subrpt_obj = .ReportObjects(n_r)
                        ' The name is upper-cased before the test, so the match ignores case; a
                        ' subreport named Company_Header qualifies.
                        If subrpt_obj.SubreportName.ToUpper.Contains("COMPANY") Then
                            ' The objects edited below belong to the subreport's own definition,
                            ' while subrpt_obj stays the container object sitting in the main
                            ' section.
                            rpt_subrpt = subrpt_obj.OpenSubreport(subrpt_obj.SubreportName)
                            For lng_i = 0 To rpt_subrpt.ReportDefinition.Sections.Count - 1
                                For lng_j = 0 To rpt_subrpt.ReportDefinition.Sections(lng_i).ReportObjects.Count - 1

                                    With rpt_subrpt.ReportDefinition.Sections(lng_i)
                                        If .ReportObjects(lng_j).Kind = ReportObjectKind.FieldObject Then
                                            fldr_obj = .ReportObjects(lng_j)
                                            ' The And here does not short-circuit, so both tests
                                            ' are evaluated. A CONAME field with any explicit
                                            ' horizontal alignment is left as designed.
                                            If fldr_obj.DataSource.Name.ToUpper = "CONAME" And fldr_obj.ObjectFormat.HorizontalAlignment = Alignment.DefaultAlign Then
                                                ' Text is measured against the viewer control's
                                                ' window, and the Graphics object is disposed right
                                                ' after its one measurement.
                                                Dim gr As Graphics = Graphics.FromHwnd(frmRptView.CrystalReportViewer1.Handle)
                                                ' Measurement uses a font three points below the
                                                ' field's size, while the font applied afterwards is
                                                ' four points below. The box is therefore sized for
                                                ' slightly wider text than it finally shows.
                                                new_font = New Font(fldr_obj.Font.Name, fldr_obj.Font.Size - 3, fldr_obj.Font.Style)
                                                ' With PageUnit set to Inch, MeasureString returns
                                                ' inches, which the width formula below scales.
                                                gr.PageUnit = GraphicsUnit.Inch
                                                Dim size As SizeF = gr.MeasureString(gs_CoName, new_font)
                                                gr.Dispose()
                                                ' A name measuring 2.0 inches gives 2 * 1280 + 256 =
                                                ' 2816, and CInt rounds fractional results to a
                                                ' whole number.
                                                fldr_obj.Width = CInt(size.Width * 1280 + 256.0)
                                                new_font = New Font(fldr_obj.Font.Name, fldr_obj.Font.Size - 4, fldr_obj.Font.Style)
                                                fldr_obj.ApplyFont(new_font)
                                                lng_width = fldr_obj.Width

                                                ' The subreport container only grows: a name
                                                ' narrower than the container leaves its width
                                                ' unchanged.
                                                If subrpt_obj.Width < lng_width Then subrpt_obj.Width = lng_width
                                                ' Every field and text object in the subreport's
                                                ' main section is visited. The subreport container
                                                ' itself is neither kind, so it is skipped.
                                                For lng_k = 0 To rpt.ReportDefinition.Sections(n_t).ReportObjects.Count - 1
                                                    If rpt.ReportDefinition.Sections(n_t).ReportObjects(lng_k).Kind = ReportObjectKind.FieldObject Then
                                                        ' fldr_obj is reused here for the main-section
                                                        ' object, so from this point on it no longer refers
                                                        ' to the subreport's CONAME field.
                                                        fldr_obj = rpt.ReportDefinition.Sections(n_t).ReportObjects(lng_k)
                                                        If fldr_obj.Border.HasDropShadow = True Then
                                                            ' Width is cut by the same amount Left moves, so the
                                                            ' right edge stays fixed. Left 1000, Width 3000 and
                                                            ' lng_width 2500 give Width 1500 and Left 2500,
                                                            ' still ending at 4000. Width must be set first
                                                            ' because the formula reads the old Left.
                                                            fldr_obj.Width = fldr_obj.Width - (lng_width - fldr_obj.Left)
                                                            fldr_obj.Left = lng_width
                                                            ' Drop-shadow objects get a font two points smaller,
                                                            ' and CanGrow lets the narrower box grow vertically
                                                            ' for text that no longer fits on one line.
                                                            new_font = New Font(fldr_obj.Font.Name, fldr_obj.Font.Size - 2, fldr_obj.Font.Style)
                                                            fldr_obj.ApplyFont(new_font)

                                                            fldr_obj.ObjectFormat.EnableCanGrow = True
                                                        Else
                                                            ' Objects without a drop shadow keep their width and
                                                            ' horizontal position and are moved down by 256 in
                                                            ' the same units as Top.
                                                            fldr_obj.Top = fldr_obj.Top + 256.0
                                                        End If
                                                    ElseIf rpt.ReportDefinition.Sections(n_t).ReportObjects(lng_k).Kind = ReportObjectKind.TextObject Then
                                                        ' Text objects get exactly the same drop-shadow and
                                                        ' non-shadow handling as field objects.
                                                        txt_obj = rpt.ReportDefinition.Sections(n_t).ReportObjects(lng_k)
                                                        If txt_obj.Border.HasDropShadow = True Then
                                                            txt_obj.Width = txt_obj.Width - (lng_width - txt_obj.Left)
                                                            txt_obj.Left = lng_width
                                                            new_font = New Font(txt_obj.Font.Name, txt_obj.Font.Size - 2, txt_obj.Font.Style)
                                                            txt_obj.ApplyFont(new_font)

                                                            txt_obj.ObjectFormat.EnableCanGrow = True
                                                        Else
                                                            txt_obj.Top = txt_obj.Top + 256.0
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End With
                                Next
                            Next
                        End If
                    End If
                End With

            Next n_r

        Next n_t

    End Sub

    'Purpose: Create a more readable 'filter string' that is easily interpreted
    '         than a long formula such as {BQExpense.tiProcessedStatus}{LT>1}{GT<7}
    '
    'Dependencies: fp_MakeEasyFieldValue, fp_MakeEasyFieldName
    Function fp_MakeFilterString(ByVal Sel_Formula As String) As String
        ' gr is declared outside the Try so the Catch can dispose it. Any exception, such as a
        ' Substring pushed out of range by a formula shaped differently than expected, makes the
        ' function return an empty string.
        Dim gr As Graphics = Nothing
        Try
            Dim arr_NewArr() As String, arr_ElmVal() As String
            Dim arr_FieldValues_To() As String, arr_FieldName() As String
            Dim arr_FieldValues_From() As String, arr_TableName() As String
            Dim str_TempSel_Formula As String
            Dim int_Loop1 As Integer = 0
            Dim int_Loop2 As Integer = 0
            Dim date_A As Date, date_B As Date
            Const str_Font As String = "Arial"
            Dim new_font As Font, size As SizeF

            'Add parentheses if missing, so we can make the conditional decisions
            If Sel_Formula <> "" Then
                ' Wrapping guarantees that index 0 is "(", which later look-back steps rely on and
                ' which gives at least one group to extract. An empty formula is not wrapped and
                ' ends with no conditions.
                Sel_Formula = Sel_Formula.Trim
                If Not Sel_Formula.StartsWith("(") Then Sel_Formula = "(" & Sel_Formula & ")"

            End If
            'Clean up the string: get rid of apostrophes and upper-case the keywords
            Sel_Formula = Sel_Formula.Replace("'", "")
            ' Only the listed spellings are recased, so later steps can match exact uppercase
            ' tokens such as " AND " and " IN ". A spelling not listed, such as "aNd", passes
            ' through unchanged.
            Sel_Formula = Sel_Formula.Replace(" and ", " AND ")
            Sel_Formula = Sel_Formula.Replace(" And ", " AND ")
            Sel_Formula = Sel_Formula.Replace(")and ", ") AND ")
            Sel_Formula = Sel_Formula.Replace(")And ", ") AND ")
            Sel_Formula = Sel_Formula.Replace(" or ", " OR ")
            Sel_Formula = Sel_Formula.Replace(" Or ", " OR ")
            Sel_Formula = Sel_Formula.Replace(")or ", ") AND ")
            Sel_Formula = Sel_Formula.Replace(")Or ", ") AND ")
            Sel_Formula = Sel_Formula.Replace(" in ", " IN ")
            Sel_Formula = Sel_Formula.Replace(" In ", " IN ")
            Sel_Formula = Sel_Formula.Replace(")in ", " IN ")

            Sel_Formula = Sel_Formula.Replace(")In ", " IN ")

            Sel_Formula = Sel_Formula.Replace("}in ", "} IN ")

            Sel_Formula = Sel_Formula.Replace(" date ", " DATE ")
            Sel_Formula = Sel_Formula.Replace(" Date ", " DATE ")
            ' Date( gains a leading space so that " DATE " patterns match once its parenthesis is
            ' later replaced by a space.
            Sel_Formula = Sel_Formula.Replace("Date(", " DATE(")
            Sel_Formula = Sel_Formula.Replace(" to ", " TO ")
            Sel_Formula = Sel_Formula.Replace(" To ", " TO ")
            Sel_Formula = Sel_Formula.Replace(")to ", ") AND ")
            Sel_Formula = Sel_Formula.Replace(")To ", ") AND ")

            ' Each Replace is a single left-to-right pass, so longer space runs are collapsed
            ' first and overlapping patterns are repeated to bring most runs down to single
            ' spaces.
            Sel_Formula = Sel_Formula.Replace("   AND  ", " AND ")
            Sel_Formula = Sel_Formula.Replace("  AND ", " AND ")
            Sel_Formula = Sel_Formula.Replace("  AND  ", " AND ")
            Sel_Formula = Sel_Formula.Replace("  AND ", " AND ")
            Sel_Formula = Sel_Formula.Replace(" AND  ", " AND ")
            Sel_Formula = Sel_Formula.Replace(")AND ", ") AND ")

            'Make sure the tables are grouped with parentheses. Take this example:
            'SELECT {BQExpense.tiProcessedStatus}  GROUP BY {BQExpense.tiProcessedStatus} You will get this extra formula: ({BQExpense.TransactionTable} = 1) AND ({BQExpense.tiProcessedStatus}<>2)
            'It should be (({BQExpense.TransactionTable} = 1 AND {BQExpense.tiProcessedStatus}<>2))
            Dim str_ele As String, str_temp As String, i_ind As Integer = 0
            Dim int_I As Integer

            ' For each AND not already between groups, the nearest "{...}" reference before it is
            ' compared with the next one after it. Only differing fields get " ) AND (". In
            ' "({T.A} >= 1 AND {T.A} <= 9 AND {T.B} = 2)" the first AND stays and the second
            ' splits, giving two groups.
            If Sel_Formula.Contains(" AND ") Then
                For int_I = 0 To Sel_Formula.Length - 1
                    ' The bound is checked against the current length on every pass because each
                    ' insertion lengthens the string by three while the For limit stays at the
                    ' original length.
                    If int_I + 7 <= Sel_Formula.Length - 1 Then
                        If Sel_Formula.Substring((int_I + 1), 5) = " AND " Then
                            If Sel_Formula.Substring(int_I, 7) <> ") AND (" Then
                                i_ind = int_I
                                ' The backward scan needs a "{" before the AND; without one the
                                ' index goes below zero, Substring throws and the Catch returns an
                                ' empty string.
                                Do Until Sel_Formula.Substring(i_ind, 1) = "{"
                                    i_ind -= 1
                                Loop
                                ' i_ind sits on "{", so both IndexOf calls start there and the
                                ' length spans "{" through the next "}", giving a token such as
                                ' "{T.A}".
                                str_ele = Sel_Formula.Substring(i_ind, (Sel_Formula.IndexOf("}", i_ind)) - Sel_Formula.IndexOf("{", i_ind) + 1)

                                i_ind = int_I
                                Do Until Sel_Formula.Substring(i_ind, 1) = "{"
                                    i_ind += 1
                                Loop
                                str_temp = Sel_Formula.Substring(i_ind, (Sel_Formula.IndexOf("}", i_ind)) - Sel_Formula.IndexOf("{", i_ind) + 1)
                                If str_ele <> str_temp Then
                                    Sel_Formula = Sel_Formula.Remove(int_I + 1, 5)
                                    Sel_Formula = Sel_Formula.Insert(int_I + 1, " ) AND (")
                                End If
                            End If
                        End If
                    End If
                Next
            End If

            str_ele = ""
            str_temp = ""
            int_I = 0
            i_ind = 0

            ' Unlike AND, every OR not already written as ") OR (" is split into separate groups,
            ' with no check of which fields it joins.
            If Sel_Formula.Contains(" OR ") Then
                For int_I = 0 To Sel_Formula.Length - 1
                    If int_I + 6 <= Sel_Formula.Length - 1 Then
                        If Sel_Formula.Substring((int_I + 1), 4) = " OR " Then
                            If Sel_Formula.Substring(int_I, 6) <> ") OR (" Then
                                Sel_Formula = Sel_Formula.Remove(int_I + 1, 4)
                                Sel_Formula = Sel_Formula.Insert(int_I + 1, " ) OR (")
                            End If
                        End If
                    End If
                Next
            End If
            ' Each change swaps one character for a space, so the length is unchanged and int_I
            ' stays valid. A "(" right after a non-space, as in "DATE(", becomes a space, while a
            ' group opener preceded by a space is kept.
            For int_I = 0 To Sel_Formula.Length - 1
                If Sel_Formula.Substring(int_I, 1) = "(" And (int_I <> 0) Then
                    If Sel_Formula.Substring((int_I - 1), 1) <> " " Then
                        Sel_Formula = Sel_Formula.Remove(int_I, 1)
                        Sel_Formula = Sel_Formula.Insert(int_I, " ")
                    End If
                End If
                ' A ")" survives only when followed by " AND " or " OR " and then something other
                ' than "{", as in ") AND (", or when it lies within the last six characters. "5)
                ' AND {T.B}" loses its parenthesis.
                If Sel_Formula.Substring(int_I, 1) = ")" And (int_I <> Sel_Formula.Length - 1) Then
                    If int_I + 6 <= Sel_Formula.Length - 1 Then
                        If Sel_Formula.Substring((int_I + 1), 5) <> " AND " And Sel_Formula.Substring((int_I + 1), 4) <> " OR " Then
                            Sel_Formula = Sel_Formula.Remove(int_I, 1)
                            Sel_Formula = Sel_Formula.Insert(int_I, " ")
                        ElseIf Sel_Formula.Substring((int_I + 1), 6) = " AND {" Or Sel_Formula.Substring((int_I + 1), 5) = " OR {" Then
                            Sel_Formula = Sel_Formula.Remove(int_I, 1)
                            Sel_Formula = Sel_Formula.Insert(int_I, " ")
                        End If
                    End If
                End If
            Next

            ' Group splitting and parenthesis swaps above leave double spaces beside keywords and
            ' operators, so a second collapse pass follows.
            Sel_Formula = Sel_Formula.Replace("   AND  ", " AND ")
            Sel_Formula = Sel_Formula.Replace("  AND  ", " AND ")
            Sel_Formula = Sel_Formula.Replace("  AND ", " AND ")
            Sel_Formula = Sel_Formula.Replace(" AND  ", " AND ")
            Sel_Formula = Sel_Formula.Replace("   OR  ", " OR ")
            Sel_Formula = Sel_Formula.Replace("  OR  ", " OR ")
            Sel_Formula = Sel_Formula.Replace("  OR ", " OR ")
            Sel_Formula = Sel_Formula.Replace(" OR  ", " OR ")
            Sel_Formula = Sel_Formula.Replace("   IN  ", " IN ")
            Sel_Formula = Sel_Formula.Replace("  IN  ", " IN ")
            Sel_Formula = Sel_Formula.Replace("  IN ", " IN ")
            Sel_Formula = Sel_Formula.Replace(" IN  ", " IN ")
            Sel_Formula = Sel_Formula.Replace("}IN ", "} IN ")
            Sel_Formula = Sel_Formula.Replace("   DATE ", " DATE ")
            Sel_Formula = Sel_Formula.Replace("  DATE  ", " DATE ")
            Sel_Formula = Sel_Formula.Replace("  DATE ", " DATE ")
            Sel_Formula = Sel_Formula.Replace(" DATE  ", " DATE ")
            Sel_Formula = Sel_Formula.Replace("   TO ", " TO ")
            Sel_Formula = Sel_Formula.Replace("  TO  ", " TO ")
            Sel_Formula = Sel_Formula.Replace("  TO ", " TO ")
            Sel_Formula = Sel_Formula.Replace(" TO  ", " TO ")
            Sel_Formula = Sel_Formula.Replace("   >= ", " >= ")
            Sel_Formula = Sel_Formula.Replace("  >=  ", " >= ")
            Sel_Formula = Sel_Formula.Replace("  >= ", " >= ")
            Sel_Formula = Sel_Formula.Replace(" >=  ", " >= ")
            Sel_Formula = Sel_Formula.Replace("   >= ", " >= ")
            Sel_Formula = Sel_Formula.Replace("  >=  ", " >= ")
            Sel_Formula = Sel_Formula.Replace("  >= ", " >= ")
            Sel_Formula = Sel_Formula.Replace(" >=  ", " >= ")
            Sel_Formula = Sel_Formula.Replace("   <= ", " <= ")
            Sel_Formula = Sel_Formula.Replace("  <=  ", " <= ")
            Sel_Formula = Sel_Formula.Replace("  <= ", " <= ")
            Sel_Formula = Sel_Formula.Replace(" <=  ", " <= ")

            ' Do While re-reads the length after each insertion. Index 0 holds "(", so an operator
            ' never starts there and the look-back at i_ind - 1 stays in range.
            i_ind = 0
            Do While i_ind < Sel_Formula.Length - 1
                If Sel_Formula.Substring(i_ind, 2) = ">=" Or Sel_Formula.Substring(i_ind, 2) = "<=" Then
                    If Sel_Formula.Substring(i_ind - 1, 1) <> " " Then
                        ' Inserting before the operator shifts it right by one, so i_ind is
                        ' advanced to point at it again before the following character is checked.
                        ' "{T.A}>=5" becomes "{T.A} >= 5".
                        Sel_Formula = Sel_Formula.Insert(i_ind, " ")
                        i_ind = i_ind + 1
                    End If
                    If Sel_Formula.Substring(i_ind + 2, 1) <> " " Then
                        Sel_Formula = Sel_Formula.Insert(i_ind + 2, " ")
                    End If
                End If
                i_ind = i_ind + 1
            Loop

            i_ind = 0

            ' Each "(" starts a condition running to the first ")" after it, with both parentheses
            ' excluded. The branches below parse it by fixed offsets, so the single spaces
            ' produced above matter.
            For int_I = 0 To Sel_Formula.Length - 1
                If Sel_Formula.Substring(int_I, 1) = "(" Then
                    ReDim Preserve arr_ElmVal(i_ind)
                    arr_ElmVal(i_ind) = Sel_Formula.Substring((int_I + 1), Sel_Formula.IndexOf(")", (int_I)) - 1 - (int_I))

                    ' Conditions with formula fields, not-equal, ISNULL, LIKE, the listed ID
                    ' fields or SPLIT are left out. The array shrinks back over the slot just
                    ' filled, and i_ind is not advanced, so the next kept condition reuses that
                    ' slot.
                    If arr_ElmVal(i_ind).Contains("{@") Or arr_ElmVal(i_ind).Contains("<>") Or _
                        arr_ElmVal(i_ind).ToUpper.Contains("ISNULL") Or arr_ElmVal(i_ind).ToUpper.Contains(" LIKE ") Or _
                        arr_ElmVal(i_ind).ToUpper.Contains("PAYID") Or arr_ElmVal(i_ind).ToUpper.Contains("TRANSACTIONID") Or arr_ElmVal(i_ind).ToUpper.Contains("VENDORBILL.VENDORBILLID") Or _
                        arr_ElmVal(i_ind).ToUpper.Contains(" SPLIT ") Then
                        If i_ind <> 0 Then
                            ReDim Preserve arr_ElmVal(i_ind - 1)
                        Else
                            ' Erase leaves arr_ElmVal as Nothing. If no condition survives, or the
                            ' formula had no "(", the Length call below throws and the Catch
                            ' returns an empty string.
                            Erase arr_ElmVal
                        End If
                    Else
                        i_ind = i_ind + 1
                    End If
                End If
            Next

            int_Loop1 = 0
            int_Loop2 = 0
            ' One Graphics object and one 10-point Arial font serve every label measurement in the
            ' loop.
            gr = Graphics.FromHwnd(frmRptView.CrystalReportViewer1.Handle)
            new_font = New Font(str_Font, 10, FontStyle.Regular)

            For int_Loop1 = 0 To arr_ElmVal.Length - 1

                ' The five parallel arrays grow together. int_Loop2 advances once per pass, so it
                ' always equals int_Loop1, and reads through either index hit the same condition.
                ReDim Preserve arr_NewArr(int_Loop2), arr_TableName(int_Loop2), _
                               arr_FieldName(int_Loop2), _
                               arr_FieldValues_From(int_Loop2), arr_FieldValues_To(int_Loop2)
                ' Three spaces stand for a bound the branches below do not find, and that
                ' placeholder is what fp_MakeEasyFieldValue then receives.
                arr_FieldValues_From(int_Loop2) = "   "
                arr_FieldValues_To(int_Loop2) = "   "
                ' Table and field come from the first "{", "." and "}" in the condition:
                ' "{BQExpense.tiProcessedStatus} >= 1" yields table "BQExpense" and field
                ' "tiProcessedStatus".
                arr_TableName(int_Loop2) = arr_ElmVal(int_Loop1).Substring((arr_ElmVal(int_Loop1).IndexOf("{")) + 1, arr_ElmVal(int_Loop1).IndexOf(".") - arr_ElmVal(int_Loop1).IndexOf("{") - 1)
                arr_FieldName(int_Loop2) = arr_ElmVal(int_Loop1).Substring(arr_ElmVal(int_Loop1).IndexOf(".") + 1, arr_ElmVal(int_Loop1).IndexOf("}") - arr_ElmVal(int_Loop1).IndexOf(".") - 1)

                'arr_FieldValues needs to be 'cleaned up' into something legible to the user
                If arr_ElmVal(int_Loop1).Contains(">=") Then
                    If arr_ElmVal(int_Loop1).Contains(" DATE ") Then
                        ' The offset 6 skips " DATE ". date_A and date_B live outside the loop, so
                        ' a date not parsed here keeps its value from an earlier condition, or the
                        ' Date default on the first.
                        If arr_ElmVal(int_Loop1).IndexOf(" AND ") - arr_ElmVal(int_Loop1).IndexOf(" DATE ") - 6 > 0 Then date_A = CDate(arr_ElmVal(int_Loop1).Substring((arr_ElmVal(int_Loop1).IndexOf(" DATE ") + 6), (arr_ElmVal(int_Loop1).IndexOf(" AND ") - arr_ElmVal(int_Loop1).IndexOf(" DATE ") - 6)))
                        If arr_ElmVal(int_Loop1).Contains(" <= DATE ") AndAlso arr_ElmVal(int_Loop1).Length - arr_ElmVal(int_Loop1).IndexOf(" <= DATE ") - 9 <> 0 Then date_B = CDate(arr_ElmVal(int_Loop1).Substring((arr_ElmVal(int_Loop1).IndexOf(" <= DATE ") + 9), (arr_ElmVal(int_Loop1).Length - arr_ElmVal(int_Loop1).IndexOf(" <= DATE ") - 9)))
                        arr_FieldValues_From(int_Loop2) = CStr(date_A)
                        arr_FieldValues_To(int_Loop2) = CStr(date_B)
                    Else
                        ' For "{T.A} >= 5 AND {T.A} <= 9", ">=" sits at 6 and " AND " at 10, so
                        ' the length is 10 - 6 - 3 = 1 and the value is "5". The to value is read
                        ' the same way after "<= ", giving "9".
                        If arr_ElmVal(int_Loop1).IndexOf(" AND ") - arr_ElmVal(int_Loop1).IndexOf(">=") - 3 > 0 Then arr_FieldValues_From(int_Loop2) = arr_ElmVal(int_Loop1).Substring((arr_ElmVal(int_Loop1).IndexOf(">=") + 3), (arr_ElmVal(int_Loop1).IndexOf(" AND ") - arr_ElmVal(int_Loop1).IndexOf(">=") - 3))
                        If arr_ElmVal(int_Loop1).Contains("<=") AndAlso (arr_ElmVal(int_Loop1).Length - arr_ElmVal(int_Loop1).IndexOf("<=") - 3) > 0 Then arr_FieldValues_To(int_Loop2) = arr_ElmVal(int_Loop1).Substring((arr_ElmVal(int_Loop1).IndexOf("<=") + 3), (arr_ElmVal(int_Loop1).Length - arr_ElmVal(int_Loop1).IndexOf("<=") - 3))
                    End If
                    '<
                ElseIf arr_ElmVal(int_Loop1).Contains("<") Then
                    ' A lone date upper bound gets a fixed start date, and the text after " DATE "
                    ' becomes the end.
                    If arr_ElmVal(int_Loop1).Contains(" DATE ") Then
                        If arr_ElmVal(int_Loop1).Length - arr_ElmVal(int_Loop1).IndexOf(" DATE ") - 6 > 0 Then
                            date_A = #1/1/1900#
                            date_B = CDate(arr_ElmVal(int_Loop1).Substring((arr_ElmVal(int_Loop1).IndexOf(" DATE ") + 6), (arr_ElmVal(int_Loop1).Length - arr_ElmVal(int_Loop1).IndexOf(" DATE ") - 6)))
                        End If
                        arr_FieldValues_From(int_Loop2) = CStr(date_A)
                        arr_FieldValues_To(int_Loop2) = CStr(date_B)
                    Else
                        ' More than two characters must follow "<": "{T.A} < 5" gives 9 - 6 - 3 =
                        ' 0, so both values stay as the three-space placeholder.
                        If (arr_ElmVal(int_Loop1).Length - arr_ElmVal(int_Loop1).IndexOf("<") - 3) > 0 Then
                            ' A non-date upper bound shows " --- " as its start. The value is the
                            ' text after "<" or "<=" and the spaces that follow the operator.
                            arr_FieldValues_From(int_Loop2) = " --- "
                            arr_FieldValues_To(int_Loop2) = arr_ElmVal(int_Loop1).Substring(arr_ElmVal(int_Loop1).IndexOf("<") + 1).TrimStart("="c, " "c)
                        End If
                    End If
                    '=
                ElseIf arr_ElmVal(int_Loop1).Contains("=") Then
                    ' Since int_Loop2 equals int_Loop1, the second Replace works on the first
                    ' one's result. "{T.A} = 5" becomes "{T.A}=5", and "5" is used as both from
                    ' and to.
                    arr_ElmVal(int_Loop2) = arr_ElmVal(int_Loop1).Replace("= ", "=")
                    arr_ElmVal(int_Loop2) = arr_ElmVal(int_Loop1).Replace(" =", "=")
                    If (arr_ElmVal(int_Loop1).Length - arr_ElmVal(int_Loop1).IndexOf("=") - 1) > 0 Then
                        arr_FieldValues_From(int_Loop2) = arr_ElmVal(int_Loop1).Substring((arr_ElmVal(int_Loop1).IndexOf("=") + 1), (arr_ElmVal(int_Loop1).Length - arr_ElmVal(int_Loop1).IndexOf("=") - 1))
                        arr_FieldValues_To(int_Loop2) = arr_FieldValues_From(int_Loop2)
                    End If
                    'IN
                ElseIf arr_ElmVal(int_Loop1).Contains(" IN ") Then
                    ' An IN DATE range reads date_A between " DATE " and " TO " and date_B after
                    ' the nine characters of " TO DATE ". Other IN ranges split on " IN " and " TO
                    ' " the same way.
                    If arr_ElmVal(int_Loop1).Contains(" IN DATE ") Then
                        If arr_ElmVal(int_Loop1).IndexOf(" TO ") - arr_ElmVal(int_Loop1).IndexOf(" DATE ") - 6 > 0 Then date_A = CDate(arr_ElmVal(int_Loop1).Substring((arr_ElmVal(int_Loop1).IndexOf(" DATE ") + 6), (arr_ElmVal(int_Loop1).IndexOf(" TO ") - arr_ElmVal(int_Loop1).IndexOf(" DATE ") - 6)))
                        If arr_ElmVal(int_Loop1).Length - arr_ElmVal(int_Loop1).IndexOf(" TO DATE ") - 9 > 0 Then date_B = CDate(arr_ElmVal(int_Loop1).Substring((arr_ElmVal(int_Loop1).IndexOf(" TO DATE ") + 9), (arr_ElmVal(int_Loop1).Length - arr_ElmVal(int_Loop1).IndexOf(" TO DATE ") - 9)))
                        arr_FieldValues_From(int_Loop2) = CStr(date_A)
                        arr_FieldValues_To(int_Loop2) = CStr(date_B)
                    Else
                        If arr_ElmVal(int_Loop1).IndexOf(" TO ") - arr_ElmVal(int_Loop1).IndexOf(" IN ") - 4 > 0 Then arr_FieldValues_From(int_Loop2) = arr_ElmVal(int_Loop1).Substring((arr_ElmVal(int_Loop1).IndexOf(" IN ") + 4), (arr_ElmVal(int_Loop1).IndexOf(" TO ") - arr_ElmVal(int_Loop1).IndexOf(" IN ") - 4))
                        If arr_ElmVal(int_Loop1).Length - arr_ElmVal(int_Loop1).IndexOf(" TO ") - 4 > 0 Then arr_FieldValues_To(int_Loop2) = arr_ElmVal(int_Loop1).Substring((arr_ElmVal(int_Loop1).IndexOf(" TO ") + 4), (arr_ElmVal(int_Loop1).Length - arr_ElmVal(int_Loop1).IndexOf(" TO ") - 4))
                    End If
                End If

                ' Values are converted using the raw field name before arr_FieldName is
                ' overwritten with the display name, so this order must be kept.
                arr_FieldValues_From(int_Loop2) = fp_MakeEasyFieldValue(arr_FieldName(int_Loop1), arr_FieldValues_From(int_Loop2))
                arr_FieldValues_To(int_Loop2) = fp_MakeEasyFieldValue(arr_FieldName(int_Loop1), arr_FieldValues_To(int_Loop2))
                'Use the table name and the field name to make the new 'easy field'
                arr_FieldName(int_Loop2) = fp_MakeEasyFieldName(arr_FieldName(int_Loop1), arr_TableName(int_Loop1))

                If (arr_FieldName(int_Loop2)).Length > 14 Then
                    arr_NewArr(int_Loop2) = arr_FieldName(int_Loop2) & ": " & vbTab & arr_FieldValues_From(int_Loop2) & "  to  " & arr_FieldValues_To(int_Loop2)
                Else
                    arr_NewArr(int_Loop2) = arr_FieldName(int_Loop2) & ": " & vbTab & vbTab & arr_FieldValues_From(int_Loop2) & "  to  " & arr_FieldValues_To(int_Loop2)
                End If

                ' Tabs are appended until the measured label exceeds 164 units, padding labels of
                ' different lengths toward the same width. A label already wider than that gets no
                ' tab.
                arr_FieldName(int_Loop2) = arr_FieldName(int_Loop2) & ": "
                size = gr.MeasureString(arr_FieldName(int_Loop2), new_font)
                Do Until size.Width > 164
                    arr_FieldName(int_Loop2) = arr_FieldName(int_Loop2) & vbTab
                    size = gr.MeasureString(arr_FieldName(int_Loop2), new_font)
                Loop

                ' A label containing "Client ID" gets one tab beyond the measured padding.
                If arr_FieldName(int_Loop2).Contains("Client ID") Then
                    arr_FieldName(int_Loop2) = arr_FieldName(int_Loop2) & vbTab
                End If

                ' Each line reads label, padding, from value, "  to  ", to value.
                arr_NewArr(int_Loop2) = arr_FieldName(int_Loop2) & arr_FieldValues_From(int_Loop2) & "  to  " & arr_FieldValues_To(int_Loop2)

                int_Loop2 = int_Loop2 + 1
            Next

            gr.Dispose()

            int_Loop1 = 0
            ' Lines are joined with "^" between them and none after the last, so two conditions
            ' give "A^B". str_TempSel_Formula starts as Nothing, which VB string concatenation
            ' treats as empty.
            For int_Loop1 = 0 To arr_NewArr.Length - 1
                If int_Loop1 <> (arr_NewArr.Length - 1) Then
                    str_TempSel_Formula = str_TempSel_Formula & arr_NewArr(int_Loop1) & "^"
                Else
                    str_TempSel_Formula = str_TempSel_Formula & arr_NewArr(int_Loop1)
                End If
            Next

            Return str_TempSel_Formula
        Catch ex As Exception
            If gr IsNot Nothing Then gr.Dispose()
            Return String.Empty
        End Try

    End Function
#End Region
End Module
