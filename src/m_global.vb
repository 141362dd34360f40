''' <summary>
''' Holds program-wide shared values and converts hexadecimal text to a Byte. The public fields
''' begin as Nothing for the strings and 0 for the integers. They are visible to all code in the
''' project, and nothing in this module reads or writes them. HexStrToDez reads only its first two
''' characters. Each character is matched against the digits 0–9 and uppercase A–F, and any other
''' character counts as 0, so the function returns 0 instead of raising an error on bad input.
''' </summary>
Module m_global
    Public data_tx As String
    Public Index_count As Integer
    Public g_ui_state_index As Integer

    ''' <summary>
    ''' Four separate strings, numbered 3 down to 0, that are declared here and used nowhere in this
    ''' module.
    ''' </summary>
    Public IDB3 As String
    Public IDB2 As String
    Public IDB1 As String
    Public IDB0 As String

    ''' <summary>
    ''' Returns 0–255: one character gives its digit value, and two characters give 16 times the
    ''' first digit plus the second. For example, "A5" becomes 160 + 5 = 165, and lowercase "a5"
    ''' becomes 0 + 5 = 5.
    ''' </summary>
    Public Function HexStrToDez(ByVal hex_string As String) As Byte
        Dim tmp As Byte
        ' Longer input is cut to its first two characters, so "1FF" is read as "1F" and gives 31.
        hex_string = Left$(hex_string, 2)

        ' A lone character is taken as the low digit, so "F" gives 15 rather than 240.
        If Len(hex_string) = 1 Then
            If hex_string = "0" Then
                tmp = 0
            ElseIf hex_string = "1" Then
                tmp = 1
            ElseIf hex_string = "2" Then
                tmp = 2
            ElseIf hex_string = "3" Then
                tmp = 3
            ElseIf hex_string = "4" Then
                tmp = 4
            ElseIf hex_string = "5" Then
                tmp = 5
            ElseIf hex_string = "6" Then
                tmp = 6
            ElseIf hex_string = "7" Then
                tmp = 7
            ElseIf hex_string = "8" Then
                tmp = 8
            ElseIf hex_string = "9" Then
                tmp = 9
            ElseIf hex_string = "A" Then
                tmp = 10
            ElseIf hex_string = "B" Then
                tmp = 11
            ElseIf hex_string = "C" Then
                tmp = 12
            ElseIf hex_string = "D" Then
                tmp = 13
            ElseIf hex_string = "E" Then
                tmp = 14
            ElseIf hex_string = "F" Then
                tmp = 15
            Else
                tmp = 0
            End If
        ElseIf Len(hex_string) = 0 Then
            ' Empty input gives 0.
            tmp = 0
        Else
            ' The second character sets the low digit first, and the high digit is then added on
            ' top of it.
            If Right$(hex_string, 1) = "0" Then
                tmp = 0
            ElseIf Right$(hex_string, 1) = "1" Then
                tmp = 1
            ElseIf Right$(hex_string, 1) = "2" Then
                tmp = 2
            ElseIf Right$(hex_string, 1) = "3" Then
                tmp = 3
            ElseIf Right$(hex_string, 1) = "4" Then
                tmp = 4
            ElseIf Right$(hex_string, 1) = "5" Then
                tmp = 5
            ElseIf Right$(hex_string, 1) = "6" Then
                tmp = 6
            ElseIf Right$(hex_string, 1) = "7" Then
                tmp = 7
            ElseIf Right$(hex_string, 1) = "8" Then
                tmp = 8
            ElseIf Right$(hex_string, 1) = "9" Then
                tmp = 9
            ElseIf Right$(hex_string, 1) = "A" Then
                tmp = 10
            ElseIf Right$(hex_string, 1) = "B" Then
                tmp = 11
            ElseIf Right$(hex_string, 1) = "C" Then
                tmp = 12
            ElseIf Right$(hex_string, 1) = "D" Then
                tmp = 13
            ElseIf Right$(hex_string, 1) = "E" Then
                tmp = 14
            ElseIf Right$(hex_string, 1) = "F" Then
                tmp = 15
            Else
                tmp = 0
            End If

            ' The largest possible sum is 240 + 15 = 255, so the Byte result cannot overflow.
            If Left$(hex_string, 1) = "0" Then
                tmp = tmp + 0
            ElseIf Left$(hex_string, 1) = "1" Then
                tmp = tmp + 16
            ElseIf Left$(hex_string, 1) = "2" Then
                tmp = tmp + 32
            ElseIf Left$(hex_string, 1) = "3" Then
                tmp = tmp + 48
            ElseIf Left$(hex_string, 1) = "4" Then
                tmp = tmp + 64
            ElseIf Left$(hex_string, 1) = "5" Then
                tmp = tmp + 80
            ElseIf Left$(hex_string, 1) = "6" Then
                tmp = tmp + 96
            ElseIf Left$(hex_string, 1) = "7" Then
                tmp = tmp + 112
            ElseIf Left$(hex_string, 1) = "8" Then
                tmp = tmp + 128
            ElseIf Left$(hex_string, 1) = "9" Then
                tmp = tmp + 144
            ElseIf Left$(hex_string, 1) = "A" Then
                tmp = tmp + 160
            ElseIf Left$(hex_string, 1) = "B" Then
                tmp = tmp + 176
            ElseIf Left$(hex_string, 1) = "C" Then
                tmp = tmp + 192
            ElseIf Left$(hex_string, 1) = "D" Then
                tmp = tmp + 208
            ElseIf Left$(hex_string, 1) = "E" Then
                tmp = tmp + 224
            ElseIf Left$(hex_string, 1) = "F" Then
                tmp = tmp + 240
            Else
                ' An unrecognised first character keeps only the low digit, so "Z7" gives 7.
                tmp = 0 + tmp
            End If
        End If
        Return tmp
    End Function
End Module
