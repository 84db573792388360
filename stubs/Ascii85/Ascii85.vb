' Stand-in for the Ascii85 encoder class library (class Ascii85.Ascii85): encodes bytes as
' Ascii85 (base-85) text, four bytes to five characters from "!" to "u", an all-zero group as "z".
' Written from its caller (modLibrary.GetUniqueID): only Encode and EnforceMarks.
Imports System.Text

Namespace Ascii85

    Public Class Ascii85
        Public Const PrefixMark As String = "<~"
        Public Const SuffixMark As String = "~>"

        ''' <summary>When True the text is wrapped in the &lt;~ and ~&gt; marks.</summary>
        Public Property EnforceMarks As Boolean = True

        Public Function Encode(ba As Byte()) As String
            Dim sb As New StringBuilder(ba.Length * 5 \ 4 + 6)
            If EnforceMarks Then sb.Append(PrefixMark)
            Dim i As Integer = 0
            While i < ba.Length
                Dim count = Math.Min(4, ba.Length - i)
                Dim tuple As UInteger = 0
                For k = 0 To 3
                    tuple = (tuple << 8) Or If(k < count, CUInt(ba(i + k)), 0UI)
                Next
                If count = 4 AndAlso tuple = 0UI Then
                    sb.Append("z"c)
                Else
                    Dim chars(4) As Char
                    For k = 4 To 0 Step -1
                        chars(k) = ChrW(CInt(tuple Mod 85UI) + 33)
                        tuple \= 85UI
                    Next
                    sb.Append(chars, 0, count + 1)
                End If
                i += 4
            End While
            If EnforceMarks Then sb.Append(SuffixMark)
            Return sb.ToString()
        End Function
    End Class

End Namespace
