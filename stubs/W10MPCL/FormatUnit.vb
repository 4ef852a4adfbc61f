' Stand-in for W10MPCL's size units, chart types and IP address check.
Imports System.Text.RegularExpressions

Namespace W10MPCL
    Public Class FormatUnit
        Public Enum EnumSizeUnit
            BinaryByte
            [BYTE]
            KILOBYTE
            MEGABYTE
        End Enum

        Private Shared ReadOnly units As String() = {"B", "KB", "MB", "GB", "TB"}

        ''' <summary>{number, unit} in steps of 1024: 1536 gives {"1.5", "KB"}.</summary>
        Public Shared Function FormatBytes(value As Double) As String()
            Dim unit As Integer = 0
            While Math.Abs(value) >= 1024 AndAlso unit < units.Length - 1
                value /= 1024
                unit += 1
            End While
            Return {value.ToString("0.##"), units(unit)}
        End Function
    End Class

    ''' <summary>Chart types that draw a time series, by their SeriesChartType names.</summary>
    Public Enum ChartTypes
        Area
        Line
        Spline
        StepLine
        Column
    End Enum

    Public Class MyClsRegex
        Private Shared ReadOnly ipv4 As New Regex("^((25[0-5]|2[0-4]\d|1\d\d|[1-9]?\d)\.){3}(25[0-5]|2[0-4]\d|1\d\d|[1-9]?\d)$")

        ''' <summary>A dotted IPv4 address.</summary>
        Public Shared Function IsIPAddress(text As String) As Boolean
            Return ipv4.IsMatch(text)
        End Function
    End Class
End Namespace
