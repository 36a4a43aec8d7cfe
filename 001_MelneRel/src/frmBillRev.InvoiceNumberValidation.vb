' Validates edits to the "G" and "Inv" cells of gridBR, and separately moves the stored last
' invoice number forward from a set of invoice strings. subValInvNum compares the edited cell with
' the form fields strBeforechgG and strBeforechgInvNum. These fields must be filled before the
' call and are cleared after it. On a conflict it shows a message and restores the old value;
' otherwise it copies, issues or spreads invoice numbers across rows that share a "G" value.
' subUpdateLastInvNum pulls a numeric run out of each string, takes the largest, and writes it
' back into the braced pattern held in gs_LastInvNum. Both show a wait cursor and pass exceptions
' to gp_ExceptionHandler.
#Region " Imports "
Imports System.Drawing.Printing
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinMaskedEdit
Imports System.Math
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
#End Region

Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' strChg names the edited column, "G" or "Inv"; any other value does nothing beyond resetting
    ''' the cursor and clearing the before-values.
    ''' </summary>
    Private Sub subValInvNum(ByVal strChg As String)

        Dim i, j As Integer
        Dim blnDuplicate As Boolean
        Dim strTmp As String
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        With gridBR
            Try
                Select Case strChg
                    Case "G"

                        ' Nothing happens when the "G" text is unchanged. Three cases follow:
                        ' joining from an empty value, leaving to an empty value, and moving
                        ' between two non-empty values.
                        If Not .ActiveRow.Cells("G").Text.Trim = strBeforechgG Then
                            If strBeforechgG = "" Then
                                For i = 0 To .Rows.Count - 1
                                    ' Rows are scanned in order, and the first other row with the
                                    ' same "G" that fits a branch decides. A different ClientID
                                    ' rejects the edit; otherwise a row that already has an
                                    ' invoice number lends it. Because Exit For stops at the first
                                    ' hit, a same-client row with a number earlier in the grid
                                    ' wins over a different-client row later on.
                                    If .Rows(i).Cells("G").Text.Trim = .ActiveRow.Cells("G").Text.Trim And Not .ActiveRow.Index = i And Not .Rows(i).Cells("ClientID").Text.Trim = .ActiveRow.Cells("ClientID").Text.Trim Then
                                        MessageBox.Show(" The " & gs_Project_CusLabels(0) & "s from two different " & gs_Client_CusLabels(0) & "s cannot have a Joint Invoice. " & vbCrLf & " Please try another No. ", "Message", MessageBoxButtons.OK)
                                        .ActiveRow.Cells("G").Value = strBeforechgG
                                        Exit For
                                    ElseIf .Rows(i).Cells("G").Text.Trim = .ActiveRow.Cells("G").Text.Trim And Not .ActiveRow.Index = i And Not .Rows(i).Cells("Inv").Text.Trim = "" Then
                                        ' A row marked for billing takes the shared number; an
                                        ' unbilled row has its number cleared instead.
                                        If .ActiveRow.Cells("Bill").Value = True Then .ActiveRow.Cells("Inv").Value = .Rows(i).Cells("Inv").Value Else .ActiveRow.Cells("Inv").Value = ""
                                        Exit For
                                    End If
                                Next i
                            Else
                                If .ActiveRow.Cells("G").Text.Trim = "" Then
                                    For i = 0 To .Rows.Count - 1
                                        ' When leaving a "G" value, if a row still carries the old
                                        ' value with an invoice number, a billed row gets a fresh
                                        ' number from fp_GetNextInvNo with the braces of its
                                        ' pattern stripped.
                                        If .Rows(i).Cells("G").Text.Trim = strBeforechgG.Trim And Not .Rows(i).Cells("Inv").Text.Trim = "" Then
                                            If .ActiveRow.Cells("Bill").Value = True Then .ActiveRow.Cells("Inv").Value = Replace(Replace(fp_GetNextInvNo(), "{", ""), "}", "") Else .ActiveRow.Cells("Inv").Value = ""
                                            Exit For
                                        End If
                                    Next i
                                Else
                                    ' Moving between two non-empty values first tries to join the
                                    ' new value exactly as above. blnDuplicate records whether
                                    ' that scan settled the row.
                                    blnDuplicate = False
                                    For i = 0 To .Rows.Count - 1

                                        If .Rows(i).Cells("G").Text.Trim = .ActiveRow.Cells("G").Text.Trim And Not .ActiveRow.Index = i And Not .Rows(i).Cells("ClientID").Text.Trim = .ActiveRow.Cells("ClientID").Text.Trim Then
                                            MessageBox.Show(" The " & gs_Project_CusLabels(0) & "s from two different " & gs_Client_CusLabels(0) & "s cannot have a Joint Invoice. " & vbCrLf & " Please try another No. ", "Message", MessageBoxButtons.OK)
                                            .ActiveRow.Cells("G").Value = strBeforechgG
                                            blnDuplicate = True
                                            Exit For
                                        ElseIf .Rows(i).Cells("G").Text.Trim = .ActiveRow.Cells("G").Text.Trim And Not .ActiveRow.Index = i And Not .Rows(i).Cells("Inv").Text.Trim = "" Then
                                            If .ActiveRow.Cells("Bill").Value = True Then .ActiveRow.Cells("Inv").Value = gridBR.Rows(i).Cells("Inv").Value Else .ActiveRow.Cells("Inv").Value = ""
                                            blnDuplicate = True
                                            Exit For
                                        End If
                                    Next i
                                    ' Only when no other row shares the new value does the row
                                    ' fall back to the leaving rule, taking a fresh number if the
                                    ' old value had an invoice number somewhere.
                                    If Not blnDuplicate Then
                                        For i = 0 To .Rows.Count - 1
                                            If .Rows(i).Cells("G").Text.Trim = strBeforechgG.Trim And Not .Rows(i).Cells("Inv").Text.Trim = "" Then
                                                If .ActiveRow.Cells("Bill").Value = True Then .ActiveRow.Cells("Inv").Value = Replace(Replace(fp_GetNextInvNo(), "{", ""), "}", "") Else .ActiveRow.Cells("Inv").Value = ""
                                                Exit For
                                            End If
                                        Next i
                                    End If

                                End If

                            End If
                        End If

                    Case "Inv"
                        ' The blank check comes first, so a billed row can never keep an empty
                        ' number, while an unbilled row may be blanked.
                        If .ActiveRow.Cells("Inv").Text.Trim = "" And .ActiveRow.Cells("Bill").Value = True Then
                            MessageBox.Show(" Invoice No. is a required item. " & vbCrLf & " To clear the Invoice No. change the Bill Status to False.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            .ActiveRow.Cells("Inv").Value = strBeforechgInvNum
                        ElseIf .ActiveRow.Cells("Inv").Text.Trim = "0" Then
                            MessageBox.Show(" Invoice No. cannot be '0'. " & vbCrLf & " Please type a Valid Invoice No.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            .ActiveRow.Cells("Inv").Value = strBeforechgInvNum
                        ElseIf Not .ActiveRow.Cells("Inv").Text.Trim = strBeforechgInvNum Then
                            strTmp = .ActiveRow.Cells("Inv").Text.Trim
                            ' Apostrophes are doubled so the typed text stays inside the SQL
                            ' literal. An empty scalar result is taken to mean the number is not
                            ' in TransactionTable yet.
                            Dim strSQL As String = "SELECT TransactionInvNum FROM TransactionTable WHERE TransactionInvNum ='" & Replace(strTmp, "'", "''") & "';"
                            strTmp = gf_ExecuteQueryScalar(strSQL)
                            If strTmp = "" Then
                                If .ActiveRow.Cells("G").Text.Trim = "" Then
                                    ' Without a "G" value, any other row holding the same number
                                    ' is a clash.
                                    For i = 0 To gridBR.Rows.Count - 1
                                        If .Rows(i).Cells("Inv").Text.Trim = .ActiveRow.Cells("Inv").Text.Trim And Not gridBR.ActiveRow.Index = i And Not .ActiveRow.Cells("Inv").Text.Trim = "" Then
                                            MessageBox.Show(" This Invoice No. has been already used. " & vbCrLf & " Please try another Invoice No. ", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            If .ActiveRow.Cells("Bill").Value = True Then .ActiveRow.Cells("Inv").Value = strBeforechgInvNum Else .ActiveRow.Cells("Inv").Value = ""
                                            Exit For
                                        End If
                                    Next i
                                Else
                                    blnDuplicate = False
                                    For i = 0 To gridBR.Rows.Count - 1
                                        ' With a "G" value, a clash is a row with the same number
                                        ' whose "G" differs or is blank. Rows sharing the value
                                        ' may share the number, and the active row never matches
                                        ' because its own "G" is non-empty.
                                        If .Rows(i).Cells("Inv").Text.Trim = .ActiveRow.Cells("Inv").Text.Trim And (Not .Rows(i).Cells("G").Text.Trim = .ActiveRow.Cells("G").Text.Trim Or .Rows(i).Cells("G").Text.Trim = "") And Not .ActiveRow.Cells("Inv").Text.Trim = "" Then

                                            MessageBox.Show(" This Invoice No. has been already used. " & vbCrLf & " Please try another Invoice No. ", "Message", MessageBoxButtons.OK)
                                            If .ActiveRow.Cells("Bill").Value = True Then .ActiveRow.Cells("Inv").Value = strBeforechgInvNum Else .ActiveRow.Cells("Inv").Value = ""

                                            blnDuplicate = True

                                            Exit For
                                        End If
                                    Next
                                    If Not blnDuplicate Then
                                        ' Once accepted, the number is copied to every row with
                                        ' the same "G", so they all stay on one joint invoice. For
                                        ' an unbilled row the active cell is cleared instead, on
                                        ' each match.
                                        For i = 0 To .Rows.Count - 1
                                            If .Rows(i).Cells("G").Text.Trim = .ActiveRow.Cells("G").Text.Trim Then
                                                If .ActiveRow.Cells("Bill").Value = True Then .Rows(i).Cells("Inv").Value = .ActiveRow.Cells("Inv").Value Else .ActiveRow.Cells("Inv").Value = ""
                                            End If
                                        Next i
                                    End If

                                End If

                            Else
                                ' A number already present in TransactionTable is refused whatever
                                ' the grid holds.
                                MessageBox.Show(" This Invoice No. is associated with an existing Invoice. " & vbCrLf & " Please try another Invoice No. ", "Message", MessageBoxButtons.OK)
                                .ActiveRow.Cells("Inv").Value = strBeforechgInvNum
                            End If
                        End If
                End Select
            Catch ex As Exception
                gp_ExceptionHandler(ex, False, True)
            Finally
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End Try
        End With
        ' The before-values are cleared on every exit, so the caller has to capture them again
        ' before the next edit.
        strBeforechgG = ""
        strBeforechgInvNum = ""

    End Sub

    ''' <summary>
    ''' Derives one number from each string in strInv and takes the largest. If it is above the
    ''' counter in gs_LastInvNum, the counter is saved with that value, padded to the old width.
    ''' </summary>
    Private Sub subUpdateLastInvNum(ByVal strInv() As String)

        Dim i, k, Z, ASCa, intJumper As Integer
        Dim ActualInvNo As Long
        Dim saAR(), saARR() As String
        Dim StartPos, EndPos, CurPos, EndPosi As Integer
        Dim lThigh As Short
        Dim j, HKEY As Integer
        Dim Ainv As Boolean
        Dim startain, endain, lTthighs As Integer
        Dim BeforeTheInv As String
        Dim AfterTheInv As String
        Dim newinv, str, str1, combinedstring As String
        Dim st, Sti As String
        Dim longstringStartcount, longstringEndcount As Short
        Dim ListOfStrings() As Long
        ReDim ListOfStrings(strInv.GetUpperBound(0))
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            For Z = 0 To strInv.GetUpperBound(0)
                Ainv = False
                ' A string made only of the digits 0 to 9 is converted whole. An empty string also
                ' takes this path; its conversion throws into the outer handler, which ends the
                ' whole update.
                For K = 0 To strInv(Z).Length - 1
                    ASCa = Asc(strInv(Z).Substring(K, 1))
                    If ASCa < 48 Or ASCa > 57 Then Ainv = True : Exit For
                Next K
                If Not Ainv Then
                    ListOfStrings(Z) = Convert.ToInt64(strInv(Z).Trim)
                Else
                    'inv no of firm has character.
                    lTthighs = (strInv(Z).Length - 1) / 2
                    ' For strings with other characters, the digit run around the middle index
                    ' lTthighs is taken. The division gives a Double that is rounded to even on
                    ' assignment, so a length of 8 gives 3.5 and index 4. For "INV0042A", scanning
                    ' back from 4 stops at 'V' (2), scanning forward stops at 'A' (7), and
                    ' Substring(3, 4) gives 42.
                    EndPosi = -1
                    For CurPos = lTthighs To 0 Step -1
                        ASCa = Asc(strInv(Z).Substring(CurPos, 1))
                        If ASCa < 48 Or ASCa > 57 Then EndPosi = CurPos : Exit For
                    Next CurPos
                    StartPos = 0
                    For i = lTthighs To strInv(Z).Length - 1
                        ASCa = Asc(strInv(Z).Substring(i, 1))
                        If ASCa < 48 Or ASCa > 57 Then StartPos = i : Exit For
                    Next i
                    ' EndPosi becomes the first index of the run; with no non-digit before the
                    ' middle it becomes 0.
                    EndPosi += 1

                    ' StartPos stays 0 when no non-digit follows the middle, so it is moved to the
                    ' end. For "AB12" the middle is 2 (1.5 rounded), EndPosi is 2, StartPos
                    ' becomes 4, and the result is 12.
                    If StartPos < EndPosi Then StartPos = strInv(Z).Length

                    If StartPos < EndPosi Then ListOfStrings(Z) = 0 : GoTo ADD_0

                    ' When the middle character is not a digit, the run becomes everything after
                    ' it. Text that still holds non-digits, or is empty, fails to convert and
                    ' counts as 0 without stopping the loop.
                    Try
                        ListOfStrings(Z) = Convert.ToInt64(strInv(Z).Substring(EndPosi, StartPos - EndPosi))
                    Catch ex As Exception
                        ListOfStrings(Z) = 0
                    End Try
                End If
ADD_0:
            Next

            ' Holds the largest extracted value; if every entry is 0 it stays 0.
            ActualInvNo = ListOfStrings(0)

            For Z = 0 To ListOfStrings.GetUpperBound(0)
                If ActualInvNo < ListOfStrings(Z) Then ActualInvNo = ListOfStrings(Z)
            Next

            ' gs_LastInvNum is split at the first "{" and the next "}" into a prefix, the counter
            ' text Sti, and a suffix.
            startain = gs_LastInvNum.IndexOf("{")
            If startain >= 0 Then
                endain = gs_LastInvNum.IndexOf("}", startain)
                If endain > 0 And endain > startain Then
                    BeforeTheInv = gs_LastInvNum.Substring(0, startain)
                    Sti = gs_LastInvNum.Substring(startain + 1, (endain - startain) - 1)
                    AfterTheInv = gs_LastInvNum.Substring(endain + 1)
                End If
            End If

            ' A higher number is left-padded with zeros to the width of Sti: with "INV-{0041}" and
            ' 42, lthigh is 2 and the result is "INV-{0042}". A number with more digits than Sti
            ' gets no padding because the loop runs zero times. Otherwise the pattern is rebuilt
            ' unchanged.
            If ActualInvNo > CLng(Sti) Then
                st = ""
                lthigh = Sti.Length - System.Convert.ToString(ActualInvNo).Length
                For longstringStartcount = 0 To lthigh - 1
                    st += "0"
                Next
                combinedstring = BeforeTheInv & "{" & st & ActualInvNo & "}" & AfterTheInv
            Else
                combinedstring = BeforeTheInv & "{" & Sti & "}" & AfterTheInv
            End If

            ' The braced pattern is passed on under the "INV" key. The label then shows
            ' gs_LastInvNum as it stands after this call, with braces removed.
            gp_UpdateInvoiceNum("INV", combinedstring)

            lblInvNum.Text = Replace(Replace(gs_LastInvNum, "{", ""), "}", "")

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub
End Class
