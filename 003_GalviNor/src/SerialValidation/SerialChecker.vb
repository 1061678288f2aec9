' Derives a numeric machine code from a WMI query and checks a serial number against a formula
' built on it. `GetMachineCode` takes a text source (the WMI property value, or else the system
' folder's creation time) and folds its characters into a Long. `MatchesChecksum` recomputes that
' code on every call.
Imports System.Management

Namespace SerialValidation
    Public Class SerialChecker

        Public Function GetMachineCode() As Long
            Dim position As Integer
            Dim source As String
            Dim mc As New ManagementClass("")
            source = ""
            Dim instances As ManagementObjectCollection = mc.GetInstances()
            Dim code As Long
            Dim ch As Char
            ' A later instance that passes the check overwrites an earlier one, so the last one
            ' wins.
            For Each mo As ManagementObject In instances
                If CBool(mo("")) Then
                    source = mo("").ToString()
                End If
            Next
            mc.Dispose()
            If source = "" Then
                source = IO.File.GetCreationTime(Environment.SystemDirectory).ToString("")
            End If
            code = 0
            position = 1
            For Each ch In source
                If Char.IsDigit(ch) Then
                    ' Each counted character doubles the code and adds value × position × 2. For
                    ' "12": '1' gives 2, then '2' gives 2 + 2 + 8 = 12. A long source can overflow
                    ' the Long and throw.
                    code = code + (code + Integer.Parse(CStr(ch)) * (position * 2))
                ElseIf Char.IsLetter(ch) Then
                    ' Letters matching no case add nothing but still advance `position`.
                    Select Case ch.ToString().ToUpper()
                        Case ""
                            code = code + (code + 10 * (position * 2))
                        Case ""
                            code = code + (code + 11 * (position * 2))
                        Case ""
                            code = code + (code + 12 * (position * 2))
                        Case ""
                            code = code + (code + 13 * (position * 2))
                        Case ""
                            code = code + (code + 14 * (position * 2))
                        Case ""
                            code = code + (code + 15 * (position * 2))
                    End Select
                End If
                position = position + 1
            Next
            Return code
        End Function

        Public Function MatchesChecksum(serial As Long) As Boolean
            Dim result As Boolean
            Dim machineCode As Long = GetMachineCode()
            Try
                ' With code 4 this is 16 + 20 + 111 = 147. A zero code or an overflow throws and
                ' yields False; errors from `GetMachineCode` are outside the Try.
                Dim expected As Long = CLng(machineCode * machineCode + 80 / machineCode + 111 * (machineCode / 4))
                result = expected = serial
            Catch ex As Exception
                result = False
            End Try
            Return result
        End Function

    End Class
End Namespace
