Imports VBLibrary.VB6Methods
Imports VBLibrary.VB6VariantMethods

Module CR77Crpt
Public Const ENCRYPT As Short = 1
Public Const DECRYPT As Short = 2
Function EncryptString(ByRef UserKey As String, ByRef Text As String, ByRef Action As Single) As String
Dim i As Short, j As Short, ShiftAsc As Object
Dim KeyAsc As Short, WordAsc() As Short, Ret As Short
Dim KeyPos As Short, TotalKeyLen As Short
EncryptString = ""
TotalKeyLen = Len6(UserKey)
ReDim ShiftAsc(TotalKeyLen)
For j = 1 To TotalKeyLen
    ShiftAsc(j) = Asc(Mid(UserKey, j, 1))
Next j
ReDim WordAsc(Len6(Text))
For j = 1 To Len6(Text)
    WordAsc(j) = Asc(Mid(Text, j, 1))
Next j
' Any Action other than ENCRYPT or DECRYPT returns an empty string.
If Action = ENCRYPT Then
    For j = 1 To Len6(Text)
        KeyPos = KeyPos + 1
        ' Positions run from 1 to TotalKeyLen-1, so a four-character key gives 1,2,3,1.
        If KeyPos >= TotalKeyLen Then KeyPos = 1
        Ret = WordAsc(j) + ShiftAsc(KeyPos)
        ' Wraps by 255: 200+100=300 becomes 45.
        If Ret > 255 Then Ret = Ret - 255
    EncryptString = EncryptString & Chr6(Ret)
    Next
ElseIf Action = DECRYPT Then
    For j = 1 To Len6(Text)
        KeyPos = KeyPos + 1
        If KeyPos >= TotalKeyLen Then KeyPos = 1
        Ret = WordAsc(j) - ShiftAsc(KeyPos)
        ' Undoes the encrypt wrap: 45-100=-55 becomes 200.
        If Ret < 0 Then Ret = Ret + 255
        EncryptString = EncryptString & Chr6(Ret)
    Next
End If
End Function
End Module
