Option Strict Off
Option Explicit On
Imports System.Data.OleDb

''' <summary>
''' Drop-down styling, currency look-ups and the Format/Parse handlers that bound text boxes use to
''' show amounts and memos.
''' </summary>
Module mdlProcs

    ''' <summary>
    ''' Sets the special first entry of a drop-down ("_Add New ...", "All Managers", ...) apart from
    ''' the records below it: bold and navy. Nothing changes when the row at RowIndex does not show
    ''' RowText.
    ''' </summary>
    Public Sub gp_SetFirstRowStyle(ByVal pCombo As Object, ByVal RowIndex As Integer, ByVal RowText As String)
        Dim lo_Row As Object
        Dim lb_Match As Boolean = False

        Try
            If pCombo.Rows.Count <= RowIndex Then Exit Sub
            lo_Row = pCombo.Rows(RowIndex)
            For Each lo_Cell As Object In lo_Row.Cells
                If Trim(lo_Cell.Text & "") = Trim(RowText) Then
                    lb_Match = True
                    Exit For
                End If
            Next
            If Not lb_Match Then Exit Sub
            lo_Row.Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
            lo_Row.Appearance.ForeColor = Color.Navy
        Catch ex As Exception
            'Styling only: a drop-down that is not filled yet stays as it is.
        End Try
    End Sub

    ''' <summary>
    ''' The multiplier and data format of a currency (CurrencyMultiplier table). The format is the
    ''' currency's symbol, separator character and decimal character joined by "|", e.g. "$|,|.", as
    ''' the payment screen splits it. An empty or unknown currency gives 1 and the program's own format.
    ''' </summary>
    Public Sub gp_subGetCurMF(ByVal CurrencyID As String, ByRef CurrentMultiplier As Single, ByRef CurrencyDataFormat As String)
        Dim cmdCur As OleDbCommand
        Dim rdrCur As OleDbDataReader
        Dim lo_Format As Globalization.NumberFormatInfo = gf_CurrencyFormatInfo()

        CurrentMultiplier = 1
        CurrencyDataFormat = lo_Format.CurrencySymbol & "|" & lo_Format.CurrencyGroupSeparator & "|" & lo_Format.CurrencyDecimalSeparator

        If Trim(CurrencyID & "") = "" OrElse New Guid(CurrencyID) = Guid.Empty Then Exit Sub

        gp_cnGlobal(True)
        cmdCur = New OleDbCommand("SELECT CurrentMultiplier, CurrencySymbol, DecimalChar, SeparatorChar FROM CurrencyMultiplier WHERE CurrencyID = ?;", cnGlobal)
        cmdCur.Parameters.AddWithValue("@CurrencyID", New Guid(CurrencyID))
        rdrCur = cmdCur.ExecuteReader()
        If rdrCur.Read() Then
            If Not IsDBNull(rdrCur("CurrentMultiplier")) Then CurrentMultiplier = CSng(rdrCur("CurrentMultiplier"))
            CurrencyDataFormat = rdrCur("CurrencySymbol") & "|" & rdrCur("SeparatorChar") & "|" & rdrCur("DecimalChar") & ""
        End If
        rdrCur.Close()
        cmdCur.Dispose()
    End Sub

    ''' <summary>
    ''' Binding.Format handler: shows a bound amount as currency in the program's format. DBNull
    ''' is left as it is.
    ''' </summary>
    Public Sub gp_subSetCurrencyFormat(ByVal sender As Object, ByVal cevent As ConvertEventArgs)
        If cevent.DesiredType Is GetType(String) AndAlso Not IsDBNull(cevent.Value) Then
            cevent.Value = CType(cevent.Value, Decimal).ToString("c", gf_CurrencyFormatInfo())
        End If
    End Sub

    ''' <summary>
    ''' Binding.Parse handler: reads currency text back into a Decimal. DBNull is left as it is.
    ''' </summary>
    Public Sub gp_subSetCurrencyToDecimal(ByVal sender As Object, ByVal cevent As ConvertEventArgs)
        If cevent.DesiredType Is GetType(Decimal) AndAlso Not IsDBNull(cevent.Value) Then
            cevent.Value = Decimal.Parse(cevent.Value.ToString, Globalization.NumberStyles.Currency, gf_CurrencyFormatInfo())
        End If
    End Sub

    Private Function gf_CurrencyFormatInfo() As Globalization.NumberFormatInfo
        If [Global].BQNumberFormatInfo Is Nothing Then Return Globalization.NumberFormatInfo.CurrentInfo
        Return [Global].BQNumberFormatInfo
    End Function

    ''' <summary>
    ''' Binding.Format handler for memo fields bound to a RichTextBox's Rtf: stored plain text (or
    ''' DBNull) is turned into RTF, so older plain memos show instead of failing to load.
    ''' </summary>
    Public Sub gp_subSetRTFFormat(ByVal sender As Object, ByVal cevent As ConvertEventArgs)
        Dim ls_Text As String

        If IsDBNull(cevent.Value) OrElse cevent.Value Is Nothing Then
            ls_Text = ""
        Else
            ls_Text = cevent.Value.ToString
        End If
        If ls_Text.TrimStart.StartsWith("{\rtf") Then
            cevent.Value = ls_Text
            Exit Sub
        End If
        Using lo_Rtb As New RichTextBox
            lo_Rtb.Text = ls_Text
            cevent.Value = lo_Rtb.Rtf
        End Using
    End Sub

End Module
