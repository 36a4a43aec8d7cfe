' Holds settings shared across the program, read as Global.Name, plus enums naming database kinds
' and CompTimeFrequency periods.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Public Structure [Global] ' Need to reference Lang Dependent Params as - Global.DecimalPlaces
    ''' <summary>
    ''' Only this field is per instance, so it needs a Global value rather than the type name.
    ''' </summary>
    Friend Connection As OleDbConnection
    Friend Shared DecimalPlaces As Integer
    Friend Shared NumberFormat As String
    Friend Shared CurrencyFormat As String

    Friend Shared BQNumberFormatInfo As System.Globalization.NumberFormatInfo
    Friend Shared QBIncomeAccount As String
    Friend Shared QBExpenseAccount As String


    Friend Shared DecimalSeperator As String
End Structure

Namespace BQTimeEntry

    Public Enum DataBaseType
        MSAccess
        SQL
        MSDE
        Oracle
    End Enum

    Public Enum CompTimeFrequency
        Daily = 0
        Weekly = 1
        BiWeekly = 2
        SemiMonthly = 3
        Monthly = 4
        Yearly = 5
    End Enum

End Namespace
