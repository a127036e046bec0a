' Stand-in for the vendor's CRSql80: it turns the vendor's value markers in SQL into literals for
' the database: $[text] becomes a quoted string (quotes doubled), %number the number (NULL when
' empty), @dd/mm/yyyy[ hh:mm[:ss]] a date literal (NULL when empty), IN LIST the database's IN. Text
' between quotes is left as it is.
Namespace CRSql80

    Public Class CRSql
        Private mSQLGerado As String = ""
        Private mMsgErro As String = ""

        ''' <summary>Translates pSql into CR_SQLGerado; False, with CR_MsgErro, when a marker is not closed.</summary>
        Public Function CR_Traduz(ByVal pSql As String, Optional ByVal pLog As Boolean = False) As Boolean
            Dim sb As New Text.StringBuilder
            Dim i As Integer = 0
            Dim fAspas As Boolean = False
            mMsgErro = ""
            Do While i < pSql.Length
                Dim c As Char = pSql(i)
                If Not fAspas AndAlso String.Compare(pSql, i, " IN LIST ", 0, 9, True) = 0 Then
                    ' The vendor's list operator: "x IN LIST (...)" is the database's "x IN (...)".
                    sb.Append(" IN ")
                    i += 9
                ElseIf c = "'"c Then
                    fAspas = Not fAspas
                    sb.Append(c)
                    i += 1
                ElseIf Not fAspas And c = "$"c And i + 1 < pSql.Length AndAlso pSql(i + 1) = "["c Then
                    ' The marker ends at the first "]" that ends the statement or stands before a
                    ' separator, so a "]" inside the value (an encoded password) stays in it.
                    Dim iFim As Integer = pSql.IndexOf("]"c, i + 2)
                    Do While iFim >= 0 AndAlso iFim + 1 < pSql.Length AndAlso (",) ;" & vbCr & vbLf).IndexOf(pSql(iFim + 1)) < 0
                        iFim = pSql.IndexOf("]"c, iFim + 1)
                    Loop
                    If iFim < 0 Then
                        mMsgErro = "Marcador $[ sem ] na posição " & (i + 1)
                        mSQLGerado = pSql
                        Return False
                    End If
                    sb.Append("'").Append(pSql.Substring(i + 2, iFim - i - 2).Replace("'", "''")).Append("'")
                    i = iFim + 1
                ElseIf Not fAspas And c = "%"c Then
                    Dim j As Integer = i + 1
                    Do While j < pSql.Length AndAlso (Char.IsDigit(pSql(j)) Or pSql(j) = "."c Or (pSql(j) = "-"c And j = i + 1))
                        j += 1
                    Loop
                    Dim sNumero As String = pSql.Substring(i + 1, j - i - 1)
                    sb.Append(IIf(sNumero = "" Or sNumero = "-", "NULL", sNumero))
                    i = j
                ElseIf Not fAspas And c = "@"c Then
                    Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(pSql.Substring(i + 1), "^(\d{1,2})/(\d{1,2})/(\d{4})( \d{1,2}:\d{2}(:\d{2})?)?")
                    If m.Success Then
                        sb.Append("'").Append(m.Groups(3).Value & "-" & m.Groups(2).Value.PadLeft(2, "0"c) & "-" & m.Groups(1).Value.PadLeft(2, "0"c) & m.Groups(4).Value).Append("'")
                        i += 1 + m.Length
                    ElseIf i + 1 >= pSql.Length OrElse (",) ;" & vbCr & vbLf).IndexOf(pSql(i + 1)) >= 0 Then
                        sb.Append("NULL")
                        i += 1
                    Else
                        sb.Append(c)
                        i += 1
                    End If
                Else
                    sb.Append(c)
                    i += 1
                End If
            Loop
            ' "col NULL" marks the side of an outer join that may be missing; the joins are written
            ' as LEFT JOIN already, so the mark is dropped (outside quoted text).
            Dim vPartes() As String = sb.ToString().Split("'"c)
            For p As Integer = 0 To vPartes.Length - 1 Step 2
                vPartes(p) = Text.RegularExpressions.Regex.Replace(vPartes(p), "(?<![Ii][Ss])(?<![Nn][Oo][Tt])(?<=[\w\]])\s+NULL(?=\s*=|\s+AND\b|\s*\))", "")
            Next
            mSQLGerado = String.Join("'", vPartes)
            Return True
        End Function

        Public ReadOnly Property CR_SQLGerado As String
            Get
                Return mSQLGerado
            End Get
        End Property

        Public ReadOnly Property CR_MsgErro As String
            Get
                Return mMsgErro
            End Get
        End Property
    End Class

End Namespace
