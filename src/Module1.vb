''' <summary>
''' Holds Windows API structures and declarations for native window and common-control calls, plus
''' two small helpers: one picks the larger of two integers, the other cuts text at its first null
''' character.
''' </summary>
Module Module1
#Const isMDF = False
#Const isSE255 = False
    Public Const WM_USER As Integer = &H400
    'Structures for TDB maint screen
    Public Structure NMHDR
        Dim hwndFrom As Integer
        Dim idFrom As Integer
        Dim code As Integer
    End Structure

    Public Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    Public Structure POINTAPI
        Dim x As Integer
        Dim y As Integer
    End Structure

    Public Declare Function DestroyWindow Lib "user32" (ByVal hWnd As Integer) As Integer
    Public Declare Sub InitCommonControls Lib "comctl32.dll" ()

    Public Function LOWORD(ByRef dwValue As Integer) As Short
    End Function

    Public Function Max(ByRef param1 As Integer, ByRef param2 As Integer) As Integer
        If param1 > param2 Then
            Max = param1
        Else
            Max = param2
        End If
    End Function

    ''' <summary>
    ''' Trims a null-padded buffer, so "COM3" &amp; Chr(0) &amp; "xx" gives "COM3"; a string that
    ''' starts with Chr(0) gives an empty string.
    ''' </summary>
    Public Function GetStrFromBufferA(ByRef szA As String) As String
        ' InStr returns 0 when no null exists, which counts as False, so the string is returned
        ' whole.
        If InStr(szA, Chr(0)) Then
            GetStrFromBufferA = Left(szA, InStr(szA, Chr(0)) - 1)
        Else
            GetStrFromBufferA = szA
        End If
    End Function
End Module
