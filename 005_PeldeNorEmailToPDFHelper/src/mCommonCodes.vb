''' <summary>
''' Turns values that may be DBNull or of the wrong kind into a usable value of the requested type,
''' falling back to an empty string, zero, an empty Date or False.
''' </summary>
Public Module mCommonCodes
    ''' <summary>The VB6 variant type constant for Char, which Visual Basic .NET lacks.</summary>
    Public Const vbChar As VariantType = VariantType.Char

    ''' <summary>
    ''' The default vbChar shares the string branch. A type matching no Case returns Nothing, as
    ''' does an error raised before any assignment.
    ''' </summary>
    Public Function fNZ(ByVal varValue As Object, Optional ByVal intDataType As VariantType = vbChar) As Object
10:     On Error GoTo Err_Handler
20:     Select Case intDataType
            Case vbString, vbChar
30:             If IsDBNull(varValue) Then
40:                 fNZ = ""
50:
                Else
60:                 fNZ = CStr(varValue)
70:
                End If
80:
            ' Numeric input comes back as passed, not converted: "12" stays the string "12", while
            ' "abc" becomes 0.
            Case VariantType.Short, vbInteger, vbLong, vbDouble, vbCurrency, vbDecimal, vbByte
90:             If IsDBNull(varValue) Then
100:                fNZ = 0
110:
                Else
120:                If Not IsNumeric(varValue) Then
130:                    varValue = 0
140:
                    End If
150:                fNZ = varValue
160:
                End If
170:
            Case vbDate
180:            Dim dtNullDate As Date
190:            If IsDBNull(varValue) Then
200:                fNZ = dtNullDate
210:
                Else
220:                If IsDate(varValue) Then
230:                    fNZ = CDate(varValue)
240:
                    Else
                        fNZ = GetCuluturedDate(varValue)
250:
260:
                    End If
270:
                End If
280:
            ' A CBool failure such as "maybe" is cleared here and yields False.
            Case vbBoolean
290:            If IsDBNull(varValue) Then
300:                fNZ = False
310:
                Else
320:                On Error Resume Next
330:                fNZ = CBool(varValue)
340:                If Err.Number Then
350:                    Err.Clear()
360:                    fNZ = False
370:
                    End If
380:
                End If
390:
        End Select
400:    Exit Function
Err_Handler:
410:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DB.NullSafeValue")
    End Function
End Module
