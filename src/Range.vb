''' <summary>
''' Validates user entries in text and rich text boxes against a rule string kept in each control's
''' Tag, whose first character picks the field type and whose text from the third character holds
''' "min|max|". RangeCheck drops characters the type doesn't allow, beeping once per rejected
''' character, and writes the cleaned text back. It then stops for phone and text fields, rejects
''' entries with too few digits, or hands over to CompareMinMax for the numeric bounds. The parse
''' routines store their results in module-level fields that goodKey and CompareMinMax read
''' afterwards, so the min/max parse has to run before filtering. Out-of-range entries are reported
''' in a message box and the field is cleared.
''' </summary>
Module Range
    Const INTEGER_FIELD As Short = 0
    Const DOUBLE_FIELD As Short = 1
    Const FREQ_FIELD As Short = 2
    Const PHONE_FIELD As Short = 3
    Const TEXT_FIELD As Short = 4

    ''' <summary>
    ''' Shared by every call: each RangeCheck, CompareMinMax or ParseFieldMinMax2 call overwrites
    ''' these, so they describe only the most recently parsed Tag.
    ''' </summary>
    Dim thisFieldType As Short
    Dim thisMax As Double
    Dim thisMin As Double
    Dim thisMinDigits As Short

    Public Sub RangeCheck(ByRef field As TextBox)
        ' all processing is done with strings
        Dim strHold As String
        Dim x As Short
        Dim tbyte As Byte
        Dim strArray As String
        If field.Text = "" Then Exit Sub
        strArray = field.Text
        ' Min and max are parsed before the type because goodKey reads thisMin to decide whether a
        ' minus sign is allowed.
        ParseFieldMinMax(CStr(field.Tag))
        ParseFieldType(CStr(field.Tag))
        ' check for bad keys
        strHold = ""
        For x = 1 To Len(strArray)
            tbyte = Asc(Mid(strArray, x, 1))
            If goodKey(thisFieldType, tbyte) Then
                strHold &= Chr(tbyte)
            Else
                Beep()
            End If
        Next
        ' field.text now contains a cleaned string
        ' now we need to format it for the field type
        field.Text = strHold
        If strHold = "" Then Exit Sub
        ' Example: with "10|250|" after the first two Tag characters, thisMin is 10, thisMax 250
        ' and thisMinDigits 2. An entry of "9" fails the length test below, "300" passes it and
        ' CompareMinMax rejects it as over 250, and "42" is accepted.
        If thisFieldType = PHONE_FIELD Or thisFieldType = TEXT_FIELD Then
            ' don't need any more processsing
        ElseIf Len(field.Text) < thisMinDigits Then ' can it be too small?
            ' Fewer characters than the minimum's whole digits, e.g. "99" against a minimum of
            ' "100", fails before any numeric comparison. The field is then cleared.
            field.ForeColor = Color.Red
            MsgBox("Value must be between " & thisMin & " and " & thisMax, MsgBoxStyle.Exclamation, "Out of Range!")
            field.ForeColor = Color.Black
            field.BackColor = Color.White
            field.Text = ""
        Else
            CompareMinMax(field)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the TextBox overload step for step for a RichTextBox.
    ''' </summary>
    Public Sub RangeCheck(ByRef field As RichTextBox)
        ' all processing is done with strings
        Dim strHold As String
        Dim x As Short
        Dim tbyte As Byte
        Dim strArray As String
        If field.Text = "" Then Exit Sub
        strArray = field.Text
        ParseFieldMinMax(CStr(field.Tag))
        ParseFieldType(CStr(field.Tag))
        ' check for bad keys
        strHold = ""
        For x = 1 To Len(strArray)
            tbyte = Asc(Mid(strArray, x, 1))
            If goodKey(thisFieldType, tbyte) Then
                strHold &= Chr(tbyte)
            Else
                Beep()
            End If
        Next
        ' field.text now contains a cleaned string
        ' now we need to format it for the field type
        field.Text = strHold
        If strHold = "" Then Exit Sub
        If thisFieldType = PHONE_FIELD Or thisFieldType = TEXT_FIELD Then
            ' don't need any more processsing
        ElseIf Len(field.Text) < thisMinDigits Then ' can it be too small?
            field.ForeColor = Color.Red
            MsgBox("Value must be between " & thisMin & " and " & thisMax, MsgBoxStyle.Exclamation, "Out of Range!")
            field.ForeColor = Color.Black
            field.BackColor = Color.White
            field.Text = ""
        Else
            CompareMinMax(field)
        End If
    End Sub

    Public Function CompareMinMax(ByRef field As TextBox) As Boolean
        On Error GoTo doError
        ' Parses the Tag again so the check also works when called directly rather than from
        ' RangeCheck.
        ParseFieldMinMax(field.Tag)
        ' An empty field is compared as 0, so with a positive minimum it is reported and cleared.
        If field.Text = "" Then field.Text = "0"
        ' A value outside the bounds is reported, cleared and returns False. Non-numeric text such
        ' as "1.2.3", which the character filter lets through, makes CDbl raise and lands in
        ' doError, which also returns False but leaves the text in place.
        If CDbl(field.Text) > thisMax Then
            field.ForeColor = Color.Red
            MsgBox("Value must be between " & thisMin & " and " & thisMax, MsgBoxStyle.Exclamation, "Out of Range!")
            field.ForeColor = Color.Black
            field.BackColor = Color.White
            field.Text = ""
            CompareMinMax = False
            frmMain.Show()
        ElseIf CDbl(field.Text) < thisMin Then
            field.ForeColor = Color.Red
            MsgBox("Value must be between " & thisMin & " and " & thisMax, MsgBoxStyle.Exclamation, "Out of Range!")
            field.ForeColor = Color.Black
            field.BackColor = Color.White
            field.Text = ""
            CompareMinMax = False
            frmMain.Show()
        Else
            CompareMinMax = True
        End If
        Exit Function
doError:
        MsgBox("Error in data." & field.Text, MsgBoxStyle.OkOnly, "Form System Error")
        CompareMinMax = False
    End Function

    Public Function CompareMinMax(ByRef field As RichTextBox) As Boolean
        On Error GoTo doError
        ' A control with no Tag has no bounds and is accepted without parsing.
        If field.Tag = "" Then
            CompareMinMax = True
            frmMain.Show()
            Exit Function
        End If
        ParseFieldMinMax(field.Tag)
        ' A lone line feed counts as empty; the replacement "0" is centred and then checked
        ' against the bounds like any other value.
        If field.Text = "" Or field.Text = vbLf Then
            field.Text = "0"
            field.SelectionAlignment = HorizontalAlignment.Center
        End If
        ' Set True before the comparisons, so every path that returns without rejecting reports
        ' success.
        CompareMinMax = True
        If CDbl(field.Text) > thisMax Then
            field.ForeColor = Color.Red
            MsgBox("Value must be between " & thisMin & " and " & thisMax, MsgBoxStyle.Exclamation, "Out of Range!")
            field.ForeColor = Color.Black
            field.BackColor = Color.White
            field.Text = ""
            CompareMinMax = False
            frmMain.Show()
            Exit Function
        ElseIf CDbl(field.Text) < thisMin Then
            field.ForeColor = Color.Red
            MsgBox("Value must be between " & thisMin & " and " & thisMax, MsgBoxStyle.Exclamation, "Out of Range!")
            field.ForeColor = Color.Black
            field.BackColor = Color.White
            field.Text = ""
            CompareMinMax = False
            frmMain.Show()
            Exit Function
        Else
            Exit Function
        End If
        Exit Function
doError:
        MsgBox("Error in data." & field.Text, MsgBoxStyle.OkOnly, "Form System Error")
        CompareMinMax = False
        Exit Function
    End Function

    Private Sub ParseFieldType(ByRef varstr As String)
        ' Only the first Tag character is read; a letter other than D, F, I, P or T leaves
        ' thisFieldType at the value from the previous call.
        Select Case CByte(Asc(Left(varstr, 1)))
            Case Asc("D")
                thisFieldType = DOUBLE_FIELD
            Case Asc("F")
                thisFieldType = FREQ_FIELD
            Case Asc("I")
                thisFieldType = INTEGER_FIELD
            Case Asc("P")
                thisFieldType = PHONE_FIELD
            Case Asc("T")
                thisFieldType = TEXT_FIELD
        End Select
    End Sub

    Private Sub ParseFieldMinMax(ByRef varstr As String)
        Dim minmax As String
        Dim X As Short
        Dim ch As String
        Dim foundMin As Boolean
        minmax = ""
        ' Starts at the third character, skipping the type letter and the one after it. The first
        ' '|' closes the minimum and every later '|' overwrites the maximum, so a maximum is
        ' stored only when a '|' follows it. Characters after the last '|' are gathered and
        ' dropped once Mid returns "" past the end.
        X = 3
        foundMin = False
        Do
            ch = Mid(varstr, X, 1)
            If ch = "|" Then
                If foundMin Then
                    thisMax = CDbl(minmax)
                Else
                    thisMin = CDbl(minmax)
                    ' Counts the whole digits of a positive minimum, so "100" gives 3, "0.5" gives
                    ' 1 and "-5" gives 0; any shorter entry is below the minimum.
                    thisMinDigits = IIf(thisMin > 0, Len(CStr(Fix(thisMin))), 0)
                End If
                minmax = ""
                foundMin = True
            Else
                minmax &= ch
            End If
            X = X + 1
        Loop Until ch = ""
    End Sub

    ''' <summary>
    ''' Parses like ParseFieldMinMax and returns the bounds as text, e.g. "10 to 250". It also
    ''' overwrites the shared bounds that later filtering and comparisons read.
    ''' </summary>
    Public Function ParseFieldMinMax2(ByVal varstr As String) As String
        Dim minmax As String
        Dim X As Integer
        Dim ch As String
        Dim foundMin As Boolean
        minmax = ""
        X = 3
        foundMin = False
        Do
            ch = Mid(varstr, X, 1)
            If ch = "|" Then
                If foundMin Then
                    thisMax = CDbl(minmax)
                Else
                    thisMin = CDbl(minmax)
                    thisMinDigits = IIf(thisMin > 0, Len(CStr(Fix(thisMin))), 0)
                End If
                minmax = ""
                foundMin = True
            Else
                minmax &= ch
            End If
            X = X + 1
        Loop Until ch = ""
        ParseFieldMinMax2 = thisMin & " to " & thisMax
    End Function

    Private Function goodKey(ByRef fieldType As Short, ByRef tbyte As Byte) As Boolean
        ' Digits pass for every type; otherwise each type adds its own characters. Position isn't
        ' checked, so "5-" or "1.2.3" passes here and is left for CompareMinMax.
        If tbyte >= Asc("0") And tbyte <= Asc("9") Then
            goodKey = True
        Else
            Select Case fieldType
                Case INTEGER_FIELD
                    If thisMin < 0 And tbyte = 45 Then ' minus sign
                        goodKey = True
                        Exit Function
                    End If
                Case DOUBLE_FIELD, FREQ_FIELD
                    If tbyte = 46 Then ' decimal point
                        goodKey = True
                        Exit Function
                    End If
                Case PHONE_FIELD
                    If tbyte = 35 Or tbyte = 42 Or tbyte = 44 Then ' #  asterisk   comma
                        goodKey = True
                        Exit Function
                    End If
                Case TEXT_FIELD
                    If tbyte >= 32 And tbyte <= 126 Then ' printable characters
                        goodKey = True
                        Exit Function
                    End If
            End Select
            goodKey = False
        End If
    End Function

    Public Function PadFreqField(ByRef inFreq As String) As String
        Dim tlen As Short
        Dim fString As String

        ' Empty or zero input returns "0" unpadded. Non-numeric input raises from CDbl, since
        ' there is no error handler here.
        If inFreq = "" Then
            PadFreqField = "0"
            Exit Function
        End If
        If CDbl(inFreq) = 0 Then
            PadFreqField = "0"
            Exit Function
        End If
        tlen = Len(inFreq)
        ' Because inFreq is ByRef, this truncation also shortens the caller's variable.
        If tlen > 8 Then
            inFreq = Left(inFreq, 8)
            tlen = 8
        End If
        fString = inFreq
        ' Only 3-character input gets a point, which counts toward the 8, so "146" becomes
        ' "146.0000".
        If tlen = 3 Then
            fString = fString & "."
            tlen = tlen + 1
        End If
        ' Pads with zeros to 8 characters, e.g. "146.52" (6 characters) becomes "146.5200".
        fString = fString & New String("0"c, 8 - tlen)
        PadFreqField = fString
    End Function

End Module
